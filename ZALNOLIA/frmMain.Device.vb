Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The longest time, in seconds, waitUntilDownloadComplete lets one transfer run.
    ''' </summary>
    Private Const DOWNLOAD_TIME_LIMIT As Integer = 120

    ''' <summary>
    ''' Takes in the payload of a checked frame from mesbuf. A memory read (code 2) is part
    ''' mesbuf(0) with its eight image bytes in mesbuf(1) to mesbuf(8); a part outside the model's
    ''' image is dropped. Measurement values (code 1) are decoded as laid out below.
    ''' </summary>
    Public Sub handleMessage(ByVal message As messageTypes)
        Dim i As Integer

        Select Case message
            Case messageTypes.message_307_memory_read
                If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                    If mesbuf(0) < 64 Then
                        For i = 1 To 8
                            eepromBuf527(8 * mesbuf(0) + i - 1) = mesbuf(i)
                        Next
                    End If
                Else
                    If mesbuf(0) < 32 Then
                        For i = 1 To 8
                            eepromBuf(8 * mesbuf(0) + i - 1) = mesbuf(i)
                        Next
                    End If
                End If

            Case messageTypes.message_307_read_measurement_values
                ' Measurement frame, code 1, 106 payload bytes (mesbuf offsets):
                '   0..27   words, low byte first: networkVoltagePhaseR, S, T, RS, ST, TR (1 V),
                '           networkCurrentPhaseR, S, T (0.1 A), networkFrequency (0.1 Hz),
                '           networkKW, networkKVA, networkKVAr (0.1 kW, kVA, kVAr), networkCosPhi (0.01)
                '   28..55  the same for the generator: generatorVoltagePhaseU, V, W, UV, VW, WU,
                '           generatorCurrentPhaseU, V, W, generatorFrequency, generatorKW,
                '           generatorKVA, generatorKVAr, generatorCosPhi
                '   56..63  words ADC_OIL, ADC_TEMP, ADC_SPARE, ADC_BATT (raw counts)
                '   64..71  words oilPressure (0.1 bar), waterTemperature (1 °C), fuelLevel (1 %),
                '           batteryVoltage (0.1 V)
                '   72..85  bytes LED1..LED4, Blink1, Blink2, Steady1, Steady2, RELAY1..RELAY3,
                '           INPUT1..INPUT3
                '   86..98  alarm bytes ALARM1..ALARM4, WARNING1, WARNING2, LOADDUMP1..LOADDUMP4,
                '           SHUTDOWN1..SHUTDOWN3
                '   99..105 device clock in BCD: year (two digits), month, day, day of week, hour,
                '           minute, second
                networkVoltagePhaseR = mesWord(0)
                networkVoltagePhaseS = mesWord(2)
                networkVoltagePhaseT = mesWord(4)
                networkVoltagePhaseRS = mesWord(6)
                networkVoltagePhaseST = mesWord(8)
                networkVoltagePhaseTR = mesWord(10)
                networkCurrentPhaseR = mesWord(12) / 10
                networkCurrentPhaseS = mesWord(14) / 10
                networkCurrentPhaseT = mesWord(16) / 10
                networkFrequency = mesWord(18) / 10
                networkKW = mesWord(20) / 10
                networkKVA = mesWord(22) / 10
                networkKVAr = mesWord(24) / 10
                networkCosPhi = mesWord(26) / 100

                generatorVoltagePhaseU = mesWord(28)
                generatorVoltagePhaseV = mesWord(30)
                generatorVoltagePhaseW = mesWord(32)
                generatorVoltagePhaseUV = mesWord(34)
                generatorVoltagePhaseVW = mesWord(36)
                generatorVoltagePhaseWU = mesWord(38)
                generatorCurrentPhaseU = mesWord(40) / 10
                generatorCurrentPhaseV = mesWord(42) / 10
                generatorCurrentPhaseW = mesWord(44) / 10
                generatorFrequency = mesWord(46) / 10
                generatorKW = mesWord(48) / 10
                generatorKVA = mesWord(50) / 10
                generatorKVAr = mesWord(52) / 10
                generatorCosPhi = mesWord(54) / 100

                ADC_OIL = mesWord(56)
                ADC_TEMP = mesWord(58)
                ADC_SPARE = mesWord(60)
                ADC_BATT = mesWord(62)
                oilPressure = mesWord(64) / 10
                waterTemperature = mesWord(66)
                fuelLevel = mesWord(68)
                batteryVoltage = mesWord(70) / 10

                LED1 = mesbuf(72)
                LED2 = mesbuf(73)
                LED3 = mesbuf(74)
                LED4 = mesbuf(75)
                Blink1 = mesbuf(76)
                Blink2 = mesbuf(77)
                Steady1 = mesbuf(78)
                Steady2 = mesbuf(79)
                RELAY1 = mesbuf(80)
                RELAY2 = mesbuf(81)
                RELAY3 = mesbuf(82)
                INPUT1 = mesbuf(83)
                INPUT2 = mesbuf(84)
                INPUT3 = mesbuf(85)

                ALARM1 = mesbuf(86)
                ALARM2 = mesbuf(87)
                ALARM3 = mesbuf(88)
                ALARM4 = mesbuf(89)
                WARNING1 = mesbuf(90)
                WARNING2 = mesbuf(91)
                LOADDUMP1 = mesbuf(92)
                LOADDUMP2 = mesbuf(93)
                LOADDUMP3 = mesbuf(94)
                LOADDUMP4 = mesbuf(95)
                SHUTDOWN1 = mesbuf(96)
                SHUTDOWN2 = mesbuf(97)
                SHUTDOWN3 = mesbuf(98)

                ' RTC keeps the device clock in the text form the clock check of tmrRecieveData
                ' builds from the PC clock ("200", then the two BCD digits of each field), so the
                ' two compare.
                RTC.Year = "200" & formatHexData(Hex(mesbuf(99)))
                RTC.Month = formatHexData(Hex(mesbuf(100)))
                RTC.Day = formatHexData(Hex(mesbuf(101)))
                RTC.DayOfWeek = formatHexData(Hex(mesbuf(102)))
                RTC.Hour = formatHexData(Hex(mesbuf(103)))
                RTC.Minute = formatHexData(Hex(mesbuf(104)))
                RTC.Second = formatHexData(Hex(mesbuf(105)))

                alarmString = ""
                If chooseDevice = "547" Then
                    FormatAlarm547(ALARM1, 1, "Alarm")
                    FormatAlarm547(ALARM2, 2, "Alarm")
                    FormatAlarm547(ALARM3, 3, "Alarm")
                    FormatAlarm547(LOADDUMP1, 1, "Loaddump")
                    FormatAlarm547(LOADDUMP2, 2, "Loaddump")
                    FormatAlarm547(LOADDUMP3, 3, "Loaddump")
                    FormatAlarm547(SHUTDOWN1, 1, "Shutdown")
                    FormatAlarm547(SHUTDOWN2, 2, "Shutdown")
                    FormatAlarm547(SHUTDOWN3, 3, "Shutdown")
                Else
                    ' Input alarms and warnings use the input definitions, the others the
                    ' internal stop and warning lists; alarmTypes 2 and 3 name stop and warning.
                    FormatAlarm(ALARM1, 1, alarmTypes(2))
                    FormatAlarm(ALARM2, 2, alarmTypes(2))
                    FormatAlarm(WARNING1, 3, alarmTypes(3))
                    FormatAlarm(WARNING2, 4, alarmTypes(3))
                End If

                ' gaugeValues is keyed like gaugeVariables and holds the current value of the
                ' module variable each gauge entry names.
                For Each key As Object In gaugeVariables.Keys
                    gaugeValues(key) = GetType(modFunctions).GetField(gaugeVariables(key)).GetValue(Nothing)
                Next
        End Select
    End Sub

    ''' <summary>
    ''' The little-endian word at mesbuf(index) and mesbuf(index + 1).
    ''' </summary>
    Private Function mesWord(ByVal index As Integer) As Integer
        mesWord = CWord(mesbuf(index), mesbuf(index + 1))
    End Function

    ''' <summary>
    ''' Lets the window's events, and so the serial timers, run until the transfer that was just
    ''' started has ended (downloadSta back to 0, or its last part in: during an incoming alarm call
    ''' downloadSta stays set) or DOWNLOAD_TIME_LIMIT seconds have passed.
    ''' </summary>
    Public Sub waitUntilDownloadComplete()
        Dim started As Date = Now

        Do While downloadSta <> 0 And partNo < endPart And Now < started.AddSeconds(DOWNLOAD_TIME_LIMIT)
            Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Refreshes the TEMP_ service values from the image after parts 30 and 31 are read, as
    ''' stored (same offsets as formatEEPROMMessage and formatEEPROMMessage527).
    ''' </summary>
    Public Sub formatServiceCounters()
        If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
            TEMP_SERV_HOURS = eepromBuf527(245)
            TEMP_SERV_PER = eepromBuf527(246)
            TEMP_CLK_ADJ = eepromBuf527(247)
            TEMP_MAX_RUNTIM = eepromBuf527(248)
        Else
            TEMP_SERV_HOURS = eepromBuf(245)
            TEMP_SERV_PER = eepromBuf(246)
            TEMP_CLK_ADJ = eepromBuf(247)
            TEMP_MAX_RUNTIM = eepromBuf(248)
        End If
    End Sub

End Class
