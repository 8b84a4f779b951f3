' Drives memory transfers with the connected device and parses the byte frames it sends back.
' sendMessage51 sends one memory read or write for part partNo according to downloadSta. It
' mirrors progress to the main form and to the parameter window selected by chooseDevice. The
' tmrRecieveData handler runs housekeeping keyed to the tick counter a, then drains the input
' buffer through a checksummed frame state machine that hands good frames to messageService.
' FormatAlarm and FormatAlarm547 turn an alarm value into text appended to the shared alarmString,
' and two helpers turn byte arrays into strings.
#Const DEBUG = 1

Imports System.Text
Imports System.Xml

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one step of the transfer chosen by downloadSta: 2 reads part partNo back, 3 writes it,
    ''' 4 and 5 read it for the limit check, and 1 does nothing. obuf(0) is loaded with partNo
    ''' before each SendMessage so the request names the part. Completion is detected here, after
    ''' which the bars go back to 0 so the next pass starts empty.
    ''' </summary>
    Private Sub sendMessage51()
        Dim timeElapsed As Integer
        Dim percent As Short
        Select Case downloadSta
            Case 1      'Ask limits before starting to download
            Case 2      'Read blocks of memory and compare them with after loading files
                obuf(0) = partNo
                refTim = instantTmr()
                SendMessage(messageTypes.message_307_memory_read, "Ornek")
                ' Progress is kept in tenths of a percent and divided by 10 for the
                ' bar. For example, startPart 0, endPart 100 and partNo 49 give 500, shown as 50%.
                ' endPart must differ from startPart.
                percent = FormatNumber((1 * (partNo + 1 - startPart) / (endPart - startPart)) * 1000, 0)
                ' refTim is assigned again after SendMessage returns, so it ends up holding the
                ' time after the request was sent, not the time before it.
                refTim = instantTmr()
                ' The elapsed time since startTim is brought back into range with a single add or
                ' subtract of 86400000, so a reading that wrapped once comes out as a small
                ' positive value. The log divides it by 1000 and labels it seconds.
                timeElapsed = instantTmr() - startTim
                If timeElapsed > 86400000 Then
                    timeElapsed -= 86400000
                End If
                If timeElapsed < 0 Then
                    timeElapsed += 86400000
                End If

                ' Bars and status text are updated only for parts below 128. Parts 128 and up
                ' still send the read but leave the display as it was, and the log line below also
                ' skips parts 128 and 129.
                If partNo < 128 Then
                    ' Values over 100 are clamped. For example startPart 0, endPart 100 and partNo
                    ' 100 give (101 / 100) * 1000 = 1010, so percent \ 10 is 101 and the bar shows
                    ' 100.
                    If percent \ 10 > 100 Then
                        ProgressBar1.Value = 100
                    Else
                        ProgressBar1.Value = percent \ 10
                    End If

                    ' Only the parameter window that matches chooseDevice mirrors the bar: "547"
                    ' selects paramWindow547, and any other value selects paramWindow.
                    If chooseDevice = "547" Then
                        paramWindow547.ProgressBar1.Value = ProgressBar1.Value
                    Else
                        paramWindow.ProgressBar1.Value = ProgressBar1.Value
                    End If
                    downloaded = False
                    sbr.CausesValidation = False
                    ' With GaugeAcik True the bars still move but every status text is left
                    ' untouched.
                    If GaugeAcik = False Then
                        sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        If chooseDevice = "547" Then
                            paramWindow547.sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        Else
                            paramWindow.sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        End If
                    End If
                End If
                ' For parts of 128 and up the bar is not moved above, so reaching endPart is what
                ' ends the read-back. Both parameter windows' bars are reset whatever chooseDevice
                ' is, so both windows must exist at this point.
                If ProgressBar1.Value = 100 Or endPart = partNo Then
                    If grpModem.Enabled = True Then modemAcildi = True
                    If GaugeAcik = False Then
                        sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        If chooseDevice = "547" Then
                            paramWindow547.sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        Else
                            paramWindow.sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        End If
                    End If
                    ' downloaded stays False after a read-back pass; only a finished write in Case
                    ' 3 sets it True.
                    downloaded = False
                    ProgressBar1.Value = 0
                    paramWindow.ProgressBar1.Value = 0
                    paramWindow547.ProgressBar1.Value = 0
                End If
                ' The log uses the unclamped percent, so it can show more than 100% once partNo
                ' goes past endPart.
                If partNo <> 128 And partNo <> 129 Then WriteMessage("PART:" & partNo & " LOADED:     " & percent \ 10 & "%   TIME:" & CInt(timeElapsed / 1000) & " s   MESFAIL:" & totalFail, True)
            Case 3      'Load files into memory
                obuf(0) = partNo
                SendMessage(messageTypes.message_307_memory_write, "Ornek")
                ' Unlike the read-back, the write pass updates the bars for every part with no 128
                ' limit, and only the bar reaching 100 counts as completion.
                percent = FormatNumber((1 * (partNo + 1 - startPart) / (endPart - startPart)) * 1000, 0)
                refTim = instantTmr()
                timeElapsed = instantTmr() - startTim
                If timeElapsed > 86400000 Then
                    timeElapsed -= 86400000
                End If
                If timeElapsed < 0 Then
                    timeElapsed += 86400000
                End If

                If percent \ 10 > 100 Then
                    ProgressBar1.Value = 100
                Else
                    ProgressBar1.Value = percent \ 10
                End If

                If chooseDevice = "547" Then
                    paramWindow547.ProgressBar1.Value = ProgressBar1.Value
                Else
                    paramWindow.ProgressBar1.Value = ProgressBar1.Value
                End If
                If GaugeAcik = False Then
                    sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                    If chooseDevice = "547" Then
                        paramWindow547.sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                    Else
                        paramWindow.sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                    End If
                End If

                If ProgressBar1.Value = 100 Then
                    If grpModem.Enabled = True Then modemAcildi = True
                    If GaugeAcik = False Then
                        sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        If chooseDevice = "547" Then
                            paramWindow547.sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        Else
                            paramWindow.sbpStatus.Text = LocRM.GetString("strLoaded") & " : " & ProgressBar1.Value & " %"
                        End If
                    End If
                    ' This is the only place downloaded becomes True: when a write pass reaches
                    ' 100%.
                    downloaded = True
                    ProgressBar1.Value = 0
                    paramWindow.ProgressBar1.Value = 0
                    paramWindow547.ProgressBar1.Value = 0
                End If
                If partNo <> 128 And partNo <> 129 Then WriteMessage("PART:" & partNo & " LOADED:     " & percent \ 10 & "%   TIME:" & CInt(timeElapsed / 1000) & " s   MESFAIL:" & totalFail, True)
            Case 4, 5   'Check limits after loading files
                obuf(0) = partNo
                refTim = instantTmr()
                SendMessage(messageTypes.message_307_memory_read, "Ornek")
                percent = FormatNumber((1 * (partNo + 1 - startPart) / (endPart - startPart)) * 1000, 0)
                refTim = instantTmr()
                timeElapsed = instantTmr() - startTim
                If timeElapsed > 86400000 Then
                    timeElapsed -= 86400000
                End If
                If timeElapsed < 0 Then
                    timeElapsed += 86400000
                End If

                ' The limit-check passes show no progress. They clear the main bar only when
                ' percent \ 10 is exactly 100, so a result of 101 or more leaves the bar
                ' unchanged.
                If percent \ 10 = 100 Then ProgressBar1.Value = 0
        End Select
    End Sub
    ''' <summary>
    ''' Only sets the ParametersSaved flag to True; nothing in this code clears it.
    ''' </summary>
    Public Sub Parameters_Tetikle()
        ParametersSaved = True
    End Sub
    ''' <summary>
    ''' Tick counter for tmrRecieveData_Elapsed. The handler resets it once it passes 1000, so the
    ''' work at values 20, 300 and 750 runs once every 1001 ticks.
    ''' </summary>
    Private a As Integer
    ''' <summary>
    ''' On each tick, runs the housekeeping chosen by a, advances a, calls timeOutCheck, then feeds
    ''' every waiting input byte to the frame state machine held in state, cs, len, code and ptr.
    ''' Those fields persist across ticks, so a frame split over several ticks is still assembled.
    ''' An exception ends the tick's work and is reported only when GaugeAcik is False. TEMP is
    ''' cleared either way.
    ''' </summary>
    Private Sub tmrRecieveData_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrRecieveData.Elapsed
        System.Windows.Forms.Application.DoEvents()
        Try
            If a > 1000 Then a = 0

            If a = 20 Then
                ' Counter downloads are skipped while a read-back (2) or write (3) is running. The
                ' status text is also skipped whenever downloadSta is 2.
                If isDeviceConnected = True And downloadSta <> 2 Then
                    If GaugeAcik = False Then
                        If registiringNetworkOnce = False Then
                            txtStatus.Text = LocRM.GetString("strNetwork")
                        Else
                            If registiringNetworkOnce = True Then txtStatus.Text = LocRM.GetString("strNetworkInfExchange")
                        End If
                    End If
                    If downloadSta <> 2 And downloadSta <> 3 Then downloadCounters()
                End If
            End If
            If a = 750 Then
                If isDeviceConnected = True And downloadSta <> 2 Then
                    If GaugeAcik = False Then
                        If registiringNetworkOnce = False Then
                            txtStatus.Text = LocRM.GetString("strNetwork")
                        Else
                            If registiringNetworkOnce = True Then txtStatus.Text = LocRM.GetString("strNetworkInfExchange")
                        End If
                    End If
                    If downloadSta <> 2 And downloadSta <> 3 Then downloadCounters2()
                End If
            End If

            ' The clock check at a = 300 runs only when autoAdjust is set and no transfer in
            ' states 2 to 5 is active.
            If autoAdjust = True Then
                If a = 300 Then
                    If isDeviceConnected = True And downloadSta <> 2 And downloadSta <> 3 And downloadSta <> 4 And downloadSta <> 5 Then

                        getRTC()

                        Dim r1 As Long
                        Dim r2 As Long
                        ' r1 is a string built from the host clock parts, each passed through Hex
                        ' and formatHexData, and implicitly converted to Long. If that string is
                        ' not a number, the conversion throws and the Catch below reports it.
                        r1 = "200" + formatHexData(Hex(systemRTC.Year)) + formatHexData(Hex(systemRTC.Month)) + formatHexData(Hex(systemRTC.Day)) + formatHexData(Hex(systemRTC.Hour)) + formatHexData(Hex(systemRTC.Minute)) + formatHexData(Hex(systemRTC.Second))
                        r2 = Val(RTC.Year + RTC.Month + RTC.Day + RTC.Hour + RTC.Minute + RTC.Second)
                        Dim result As Long
                        result = r1 - r2
                        ' The device clock is rewritten only when result exceeds 30. A smaller
                        ' difference is left alone. A device clock not read yet counts as 0.
                        If result > 30 Then saveRTC()
                        If GaugeAcik = False Then
                            If registiringNetworkOnce = False Then
                                txtStatus.Text = LocRM.GetString("strNetworkFinished")
                            Else
                                If registiringNetworkOnce = True Then txtStatus.Text = LocRM.GetString("strNetworkInfExchangeFinished")
                            End If
                        End If
                        ' After the first clock check, later passes show the strNetworkInfExchange
                        ' texts instead of the strNetwork ones.
                        registiringNetworkOnce = True
                    End If
                End If
            End If

            a = a + 1
            timeOutCheck()
            ' The frame layout as parsed is: SOM, a length byte of at most 150, a code byte, that
            ' many payload bytes into mesbuf, then a checksum byte. cs sums every byte from SOM
            ' onward and keeps only the low eight bits.
            Do While ibufLen() > 0
                Dim d As Integer
                Dim tmp As Integer
                'get one character
                d = readIbuf()
                'state machine
                Select Case state
                    Case 0
                        ' Bytes are dropped until SOM arrives, so after any error the parser
                        ' resynchronises on the next SOM.
                        If d = SOM Then
                            cs = d
                            state = 1
                        End If
                    Case 1
                        ' A length above 150 drops the frame and goes back to waiting for SOM.
                        ' Since ptr reaches at most 149, mesbuf must hold at least 150 entries.
                        If d <= 150 Then
                            state = 4
                            tmp = cs + d
                            ' Keeping the last two hex digits is the sum mod 256. For example cs
                            ' 240 plus d 32 gives 272, which is Hex "110"; the last two digits
                            ' "10" make cs 16.
                            If tmp > 255 Then
                                cs = CLng("&H" & Hex(tmp).Substring(CStr(Hex(tmp).Length - 2), 2))
                            Else
                                cs = tmp
                            End If
                            len = d
                        Else
                            state = 0
                            Debug.Write("length error!")
                            Log("length error!", True)
                        End If
                    Case 4
                        state = 5
                        tmp = cs + d
                        If tmp > 255 Then
                            cs = CLng("&H" & Hex(tmp).Substring(CStr(Hex(tmp).Length - 2), 2))
                        Else
                            cs = tmp
                        End If
                        code = d
                        ptr = 0
                        ' A zero length skips the payload state and goes straight to the checksum
                        ' byte.
                        If len = 0 Then state = 6
                    Case 5
                        mesbuf(ptr) = d
                        tmp = cs + d
                        If tmp > 255 Then
                            cs = CLng("&H" & Hex(tmp).Substring(CStr(Hex(tmp).Length - 2), 2))
                        Else
                            cs = tmp
                        End If
                        ptr = ptr + 1
                        ' The >= test moves on after exactly len payload bytes.
                        If ptr >= len Then state = 6
                    Case 6
                        ' messageService runs only on a checksum match, when code, len and mesbuf
                        ' hold this frame. On a mismatch the frame is logged and discarded. Either
                        ' way, parsing restarts at state 0.
                        If cs = d Then
                            Log(" ", True)
                            messageService()
                        Else
                            Log("/CS_ERROR : " & cs & "/", True)
                        End If
                        state = 0
                    ' States 2 and 3 are never set in this code, so any unexpected value of state
                    ' just resets the parser.
                    Case Else
                        state = 0
                End Select
            Loop
            'log xml 5 sn de bir yazılır
            If tmrLogXML.Enabled = False Then tmrLogXML.Enabled = True
        Catch ex As Exception
            If GaugeAcik = False Then
                WriteMessage("Invalid parameter set in tmrRecieveData_Elapsed " + ex.Message, True)
            End If
        End Try
        TEMP = 0
    End Sub


    ''' <summary>
    ''' Decodes bt as ASCII with no filtering; the .NET ASCIIEncoding turns bytes above 127 into
    ''' "?".
    ''' </summary>
    Private Function ConvertUnicodeBytesToString(ByVal bt() As Byte) As String
        Dim ascii As New System.Text.ASCIIEncoding

        Return ascii.GetString(bt)
    End Function
    ''' <summary>
    ''' Keeps only the bytes for 0 to 9 and A to Z, turns carriage return (13) into a space, and
    ''' drops everything else, lowercase included. For example "aB1" followed by 13 gives "B1 ".
    ''' tempArray is sized for the worst case and resultArray is trimmed to the c bytes kept. An
    ''' empty input, or one with nothing kept, returns an empty string, because Dim x(-1) makes an
    ''' empty array.
    ''' </summary>
    Private Function ConvertUnicodeBytesToASCIIString(ByVal bt() As Byte) As String
        Dim i As Integer
        Dim c As Integer

        Dim ascii As New System.Text.ASCIIEncoding
        Dim tempArray(bt.Length - 1) As Byte

        c = 0
        For i = 0 To bt.Length - 1
            If bt(i) >= 48 And bt(i) <= 57 Then
                tempArray(c) = bt(i)
                c = c + 1
            ElseIf bt(i) >= 65 And bt(i) <= 90 Then
                tempArray(c) = bt(i)
                c = c + 1
            ElseIf bt(i) = 13 Then
                tempArray(c) = 32
                c = c + 1
            End If
        Next

        Dim resultArray(c - 1) As Byte
        For i = 0 To (c - 1)
            resultArray(i) = tempArray(i)
        Next

        Return ascii.GetString(resultArray)
    End Function

    ''' <summary>
    ''' Appends "Type: name," to the shared alarmString for each set position of alarm. The table is
    ''' chosen by index: indefDefinitions for 1 and 3, internalAlarmDefinitions_STOP for 2,
    ''' internalAlarmDefinitions_WARN for 4. Any other index adds nothing. alarmString is not
    ''' cleared here, so text accumulates across calls.
    ''' </summary>
    Private Sub FormatAlarm(ByVal alarm As Integer, ByVal index As Integer, ByVal Type As String)
        Dim c As Integer
        Dim s As String
        s = make8BitString(alarm)

        Select Case index
            Case 1
                ' make8BitString's result is read from its last character (c = 0) back to its
                ' first. So "00000101" adds the names at c = 0 and c = 2.
                For c = 0 To 7
                    If s.Substring(7 - c, 1) = 1 Then alarmString = alarmString & Type & ": " & indefDefinitions(c) & ","

                Next
            Case 2
                For c = 0 To 7
                    If s.Substring(7 - c, 1) = 1 Then alarmString = alarmString & Type & ": " & internalAlarmDefinitions_STOP(c) & ","

                Next
            Case 3
                For c = 0 To 7
                    If s.Substring(7 - c, 1) = 1 Then alarmString = alarmString & Type & ": " & indefDefinitions(c) & ","

                Next
            Case 4
                For c = 0 To 7
                    If s.Substring(7 - c, 1) = 1 Then alarmString = alarmString & Type & ": " & internalAlarmDefinitions_WARN(c) & ","

                Next
        End Select
    End Sub

    ''' <summary>
    ''' Works like FormatAlarm for the 547 device, but adds at most one entry per call: the first
    ''' character equal to 1. The prefix and table are picked by language ("en" or "tr"), index 1 to
    ''' 3 and Type "Alarm", "Loaddump" or "Shutdown". Any other language, index or Type adds
    ''' nothing.
    ''' </summary>
    Private Sub FormatAlarm547(ByVal alarm As Integer, ByVal index As Integer, ByVal Type As String)
        Dim c As Integer
        Dim s As String
        Dim ss As String

        s = make8BitString(alarm)

        ss = ""
        ' ss is s reversed, so ss position c is the same bit FormatAlarm reads at c. For example
        ' "00000110" becomes "01100000", and because of Exit For only the entry at c = 1 is added.
        For c = 0 To 7
            ss = ss & s.Substring(7 - c, 1)
        Next


        If language = "en" Then
            If index = 1 And Type = "Alarm" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "WARNING: " & alarmListEN547_0(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 2 And Type = "Alarm" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "WARNING: " & alarmListEN547_1(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 3 And Type = "Alarm" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "WARNING: " & alarmListEN547_2(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 1 And Type = "Loaddump" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "LOADDUMP ALARM: " & loadDumpListEN547_0(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 2 And Type = "Loaddump" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "LOADDUMP ALARM: " & loadDumpListEN547_1(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 3 And Type = "Loaddump" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "LOADDUMP ALARM: " & loadDumpListEN547_2(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 1 And Type = "Shutdown" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "SHUTDOWN ALARM: " & shutDownListEN547_0(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 2 And Type = "Shutdown" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "SHUTDOWN ALARM: " & shutDownListEN547_1(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 3 And Type = "Shutdown" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "SHUTDOWN ALARM: " & shutDownListEN547_2(c) & ","
                        Exit For
                    End If
                Next
            End If
        ElseIf language = "tr" Then
            ' The "tr" branch mirrors the "en" branch entry for entry, using the TR tables and
            ' Turkish prefixes.
            If index = 1 And Type = "Alarm" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "UYARI: " & alarmListTR547_0(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 2 And Type = "Alarm" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "UYARI: " & alarmListTR547_1(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 3 And Type = "Alarm" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "UYARI: " & alarmListTR547_2(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 1 And Type = "Loaddump" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "YÜK ATMA: " & loadDumpListTR547_0(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 2 And Type = "Loaddump" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "YÜK ATMA: " & loadDumpListTR547_1(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 3 And Type = "Loaddump" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "YÜK ATMA: " & loadDumpListTR547_2(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 1 And Type = "Shutdown" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "STOP ALARMI: " & shutDownListTR547_0(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 2 And Type = "Shutdown" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "STOP ALARMI: " & shutDownListTR547_1(c) & ","
                        Exit For
                    End If
                Next
            ElseIf index = 3 And Type = "Shutdown" Then
                For c = 0 To 7
                    If ss.Substring(c, 1) = 1 Then
                        alarmString = alarmString & "STOP ALARMI: " & shutDownListTR547_2(c) & ","
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

End Class
