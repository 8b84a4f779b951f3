' Runs the modem polling round over the sites listed in BASELIST.xml and also holds the manual
' call, stop and settings buttons. tmrCallModems_Tick keeps its place across ticks in the shared
' callModemsTimeOut counter: on the first tick it opens the serial port, on the third it dials the
' next site to poll, on the twelfth it writes that site's report, and from the fourteenth it hangs
' up and moves on. peryodikCount is the row index into the list. cokluAramaSayisi switches the
' round from a first pass over every row to a second pass that redials only sites whose status is
' not "Normal" or "Alarm !". closeNokta hangs up the modem and clears the shared call state; the
' tick and both stop buttons rely on it.
Option Strict Off
Option Explicit On 

Imports Microsoft.Office.Interop

Imports System.Net.Mail
Imports AxShockwaveFlashObjects
Imports System.Math
Imports System.IO.Ports
Imports System.Threading
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Timer's "

    'timeouts timer control for Modems
    Private Sub tmrCallModems_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCallModems.Tick

        Try

            Debug.WriteLine("tmrCallModems")


            ' Holds the current row's peryodikAra text, which CBool turns into the dial-or-skip
            ' decision. It starts empty on every tick, so only a value read during this tick
            ' counts.
            Dim peryodikAraModem As String = ""
            Dim dsBaseList As System.Data.DataSet
            Dim g As Integer
            Dim logFileNameINC As String
            Dim WriterLogINC As System.IO.StreamWriter
            Dim modemStrings() As String
            Dim fileName As String
            Dim sr As System.IO.StreamWriter
            Dim gunClock As String
            Dim ayClock As String
            Dim yilClock As String
            Dim saatClock As String
            Dim dakikaClock As String
            Dim index As Integer

            Dim dsSettings As System.Data.DataSet

            Dim y As Integer

            Dim systemLang As String


            Dim settingsRows() As DataRow
            Dim settingsRow As DataRow
            Dim dtSettings As DataTable

            Dim sSearchString1 As String


            ' callModemsTimeOut counts ticks across calls. Only the values 1, 3, 12 and 14 or more
            ' trigger work, so every tick in between just advances the count.
            callModemsTimeOut = callModemsTimeOut + 1

            ' The buttons are disabled only when this tick has to open the port itself. An already
            ' open port is left as it is.
            If callModemsTimeOut = 1 And SerialPortOne.IsOpen = False Then

                btGaugePositioning.Enabled = False
                btnStartSoftware.Enabled = False

                openPort()

            End If


            ' Each date part is padded to two digits, so day 5 becomes "05" and month 3 becomes
            ' "03". The padded parts build the LOG, OG and per-site file names.
            gunClock = Now.Day.ToString
            ayClock = Now.Month.ToString
            yilClock = Now.Year.ToString
            If gunClock.Length = 1 Then
                gunClock = "0" & gunClock
            End If
            If ayClock.Length = 1 Then
                ayClock = "0" & ayClock
            End If
            If yilClock.Length = 1 Then
                yilClock = "0" & yilClock
            End If


            ' Tick 3 is the dialing step. The readings and the alarm text are set back to "0" and
            ' empty, so the report at tick 12 shows zeros unless the new connection delivers data.
            If callModemsTimeOut = 3 Then


                'for new con.
                alarmString = ""

                fuelLevel = "0"
                oilPressure = "0"
                networkVoltagePhaseR = "0"
                networkVoltagePhaseS = "0"
                networkVoltagePhaseT = "0"
                generatorVoltagePhaseU = "0"
                generatorVoltagePhaseV = "0"
                generatorVoltagePhaseW = "0"
                batteryVoltage = "0"

                ' Every pass rereads BASELIST.xml, so statuses written by earlier report or error
                ' steps decide what is skipped. The loop ends only by dialing a site (Exit Do) or
                ' by leaving the method.
                Do
                    message_sent = False
                    dsBaseList = New DataSet
                    dsBaseList.ReadXml(Application.StartupPath & "\BASELIST.xml")
                    ' This is the last valid row index. An empty list gives -1, so any
                    ' peryodikCount of 0 or more counts as past the end.
                    peryodikCountMax = (dsBaseList.Tables(0).Rows.Count() - 1)


                    ' True means the first pass is done and this is the second pass over the list.
                    If cokluAramaSayisi = True Then


                        ' The second pass has run off the end of the list. The whole round is
                        ' finished: the modem is hung up, the timers are stopped, the controls are
                        ' restored and the status list is saved.
                        If peryodikCount > peryodikCountMax Then


                            modemAcildi = False
                            closeNokta()
                            dsBaseList.Clear()
                            dsBaseList = Nothing
                            tmrReceiveSendModem.Stop()
                            tmrReceiveSendModem.Enabled = False
                            tmrCallModems.Stop()
                            tmrCallModems.Enabled = False
                            tmrCallModemShouldCont = False
                            cokluAramaSayisi = False

                            callModemsTimeOut = 0

                            chkMainPeryodik.Checked = True

                            If btnModem.Checked = True Or btnGPRS.Checked = True Or btnLandMod.Checked = True Then
                                grpModem.Enabled = True
                                txtMainTel.Enabled = True
                                btnCall.Enabled = True
                                btnDailyCall.Enabled = True
                                btnKaydet.Enabled = True
                                btnDailyStop.Enabled = False
                            End If

                            WriteMessage("&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&", True)
                            WriteMessage(LocRM.GetString("strModemEnd"), True)
                            WriteMessage("&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&", True)
                            sbpStatus.Text = LocRM.GetString("strModemEnd")
                            ProgressBar1.Value = 0

                            ' Every line shown in txtStatus is written to one LOG file named after
                            ' today's date. An existing file of that name is overwritten.
                            logFileNameINC = Application.StartupPath & "\reports\OUTGOING\LOG" & yilClock & ayClock & gunClock & ".txt"
                            WriterLogINC = New IO.StreamWriter(logFileNameINC)
                            For g = 0 To (txtStatus.Items.Count - 1)
                                WriterLogINC.WriteLine(txtStatus.Items.Item(g))
                            Next g
                            WriterLogINC.Close()
                            peryodikCount = 0
                            peryodikCountMax = 0

                            tmrInternetModem.Enabled = True
                            tmrInternetModem.Start()
                            Exit Sub

                        Else

                            If peryodikCount <= peryodikCountMax Then

                                telModem = dsBaseList.Tables(0).Rows(peryodikCount)("tel")
                                alanModem = dsBaseList.Tables(0).Rows(peryodikCount)("alan")
                                sehirModem = dsBaseList.Tables(0).Rows(peryodikCount)("sehir")
                                peryodikAraModem = dsBaseList.Tables(0).Rows(peryodikCount)("peryodikAra")
                                status = dsBaseList.Tables(0).Rows(peryodikCount)("durum")

                                ' On the second pass, sites whose last result was "Normal" or
                                ' "Alarm !" are skipped. Only rows holding another status, such as
                                ' "Modem Error" or "Device Error", go on to be redialed.
                                If status = "Normal" Or status = "Alarm !" Then


                                    If (Not IsNothing(gaugeForm)) Then

                                        If gaugeForm.WindowState = FormWindowState.Normal Then
                                            gaugeForm.Close()
                                        End If

                                    End If

                                    peryodikCount = peryodikCount + 1
                                    ' Keeps the counter at 3, so when this tick dials the next
                                    ' site, counting toward 12 and 14 goes on from this dial.
                                    callModemsTimeOut = 3
                                    dsBaseList.Clear()
                                    dsBaseList = Nothing
                                    Continue Do

                                End If

                            End If

                        End If


                    End If

                    If cokluAramaSayisi = False Then

                        ' The first pass has run off the end. The round turns to its second pass:
                        ' the row index goes back to 0, the modem is hung up and the internet
                        ' modem timer is restarted.
                        If peryodikCount > peryodikCountMax Then

                            If (Not IsNothing(gaugeForm)) Then

                                If gaugeForm.WindowState = FormWindowState.Normal Then
                                    gaugeForm.Close()
                                End If

                            End If

                            ' closeNokta, called a few lines below, also sets callModemsTimeOut
                            ' and peryodikCountMax to 0.
                            callModemsTimeOut = 2
                            dsBaseList.Clear()
                            dsBaseList = Nothing

                            cokluAramaSayisi = True

                            peryodikCount = 0
                            peryodikCountMax = 0

                            modemAcildi = False
                            tmrCallModems.Enabled = False
                            tmrCallModems.Stop()
                            tmrCallModemShouldCont = True
                            tmrRS232.Stop()
                            tmrRS232.Enabled = False
                            closeNokta()
                            telModem = ""
                            alanModem = ""
                            sehirModem = ""
                            peryodikAraModem = ""
                            status = ""
                            tmrInternetModem.Enabled = True
                            tmrInternetModem.Start()
                            Exit Sub


                        Else

                            ' First pass: every row in range is read, whatever its durum, and the
                            ' peryodikAra flag alone decides whether it is dialed.
                            telModem = dsBaseList.Tables(0).Rows(peryodikCount)("tel")
                            alanModem = dsBaseList.Tables(0).Rows(peryodikCount)("alan")
                            sehirModem = dsBaseList.Tables(0).Rows(peryodikCount)("sehir")
                            peryodikAraModem = dsBaseList.Tables(0).Rows(peryodikCount)("peryodikAra")
                            status = dsBaseList.Tables(0).Rows(peryodikCount)("durum")

                        End If


                    End If


                    ' A row is dialed only when its peryodikAra text converts to True. Text that
                    ' CBool cannot convert raises an exception, and the outer Catch swallows it,
                    ' so the tick ends there.
                    If CBool(peryodikAraModem) = True Then


                        modemSayaci = 0

                        tmrRS232.Stop()
                        tmrRS232.Enabled = False
                        tmrRS232.Close()

                        ' The port is given one second after opening before the dial string is
                        ' sent.
                        If SerialPortOne.IsOpen = False Then
                            openPort()
                            System.Threading.Thread.Sleep(1000)
                        End If


                        Debug.WriteLine("tmrCallModems Arama ")


                        ' chkGPRS chooses between the ATDI and the ATDT dial prefix. ATDT is the
                        ' standard Hayes tone-dial command. The number is ended with a carriage
                        ' return.
                        If chkGPRS.Checked = True Then
                            SerialPortOne.Write("ATDI" & telModem & vbCr)
                            Log("+ ATDI" & telModem & vbCrLf)
                        Else
                            SerialPortOne.Write("ATDT" & telModem & vbCr)
                            Log("+ ATDT" & telModem & vbCrLf)
                        End If

                        WriteMessage("********************************************************************", True)
                        ' The last eight characters of the general date string are appended. For a
                        ' general date ending in a time such as "14:05:09", that is the time of
                        ' the call.
                        WriteMessage(LocRM.GetString("strCalling") & " " & sehirModem & " -- " & alanModem & " -- " & telModem & " : " & FormatDateTime(Now, DateFormat.GeneralDate).Substring(FormatDateTime(Now, DateFormat.GeneralDate).Length - 8, 8), True)
                        WriteMessage("********************************************************************", True)

                        sbpStatus.Text = LocRM.GetString("strCalling") & " " & sehirModem & " -- " & alanModem & " -- " & telModem


                        System.Threading.Thread.Sleep(500)


                        ' tmrCallModems is halted while the connection runs, but callModemsTimeOut
                        ' keeps its value of 3. When ticks resume, they continue on to the report
                        ' at 12 and the hang-up at 14.
                        tmrCallModems.Stop()
                        tmrCallModems.Enabled = False
                        tmrCallModemShouldCont = True


                        System.Threading.Thread.Sleep(500)
                        modemTimeout = 0

                        ' tmrReceiveSendModem is started with modemTimeout freshly set to 0.
                        tmrReceiveSendModem.Start()
                        System.Threading.Thread.Sleep(1500)

                        If GaugeAcik = False Then
                            WriteMessage(LocRM.GetString("strModemStarted"), True)
                            sbpStatus.Text = LocRM.GetString("strModemStarted")
                        End If

                        Exit Do

                    Else
                        ' A site with peryodikAra False is passed over. The counter stays at 3, so
                        ' the next pass of the loop dials the following row within this same tick.
                        If (Not IsNothing(gaugeForm)) Then

                            If gaugeForm.WindowState = FormWindowState.Normal Then
                                gaugeForm.Close()
                            End If

                        End If

                        peryodikCount = peryodikCount + 1
                        callModemsTimeOut = 3
                        dsBaseList.Clear()
                        dsBaseList = Nothing
                        Continue Do


                    End If


                Loop


            End If

            systemLang = ""

            ' Tick 12 writes the report for the site dialed at tick 3. peryodikCount still points
            ' at that row, because it only advances at tick 14 or on no-carrier.
            If callModemsTimeOut = 12 Then

                dsSettings = New DataSet

                If IO.File.Exists(Application.StartupPath & "\J33Y01A.xml") Then

                    ' Up to six reads are tried. The loop exits right after the first read if the
                    ' file still exists, and otherwise waits 100 ms before reading again.
                    For y = 0 To 5

                        dsSettings.ReadXml(Application.StartupPath & "\J33Y01A.xml")

                        If IO.File.Exists(Application.StartupPath & "\J33Y01A.xml") = True Then
                            Exit For
                        Else
                            System.Threading.Thread.Sleep(100)
                        End If

                    Next y

                    ' The filter "1=1" selects every row of the second settings table. The loop
                    ' keeps the language of the last row.
                    dtSettings = dsSettings.Tables(1)
                    sSearchString1 = "1=1"


                    settingsRows = dtSettings.Select(sSearchString1)

                    If settingsRows.Length >= 1 Then

                        For Each settingsRow In settingsRows

                            systemLang = settingsRow.Item("language")

                        Next

                    End If

                    dsSettings.Clear()
                    dsSettings = Nothing


                End If


                ' Indexes 0 to 16 give seventeen report lines, matching the write loop below.
                ReDim modemStrings(16)


                saatClock = Now.Hour.ToString
                dakikaClock = Now.Minute.ToString
                If saatClock.Length = 1 Then
                    saatClock = "0" & saatClock
                End If
                If dakikaClock.Length = 1 Then
                    dakikaClock = "0" & dakikaClock
                End If

                dsBaseList = New DataSet
                dsBaseList.ReadXml(Application.StartupPath & "\BASELIST.xml")

                modemStrings(0) = sehirModem & " -- " & alanModem & " -- " & telModem

                If systemLang = "tr" Then


                    modemStrings(1) = gunClock & "." & ayClock & "." & yilClock & "     Saat:   " & saatClock & ":" & dakikaClock
                    modemStrings(2) = "-------------------------------------"


                    ' Any received alarm text marks the row "Alarm !". Otherwise it is marked
                    ' "Normal".
                    If alarmString <> "" Then
                        modemStrings(3) = alarmString
                        dsBaseList.Tables(0).Rows(peryodikCount)("durum") = "Alarm !"
                    Else
                        modemStrings(3) = "Alarm Yok"
                        dsBaseList.Tables(0).Rows(peryodikCount)("durum") = "Normal"
                    End If


                    ' With Option Strict Off, the string batteryVoltage is compared as a number.
                    ' The "0" set at tick 3 means no reading arrived, and it overrides the alarm
                    ' result: alarm text plus a battery of "0" ends as "Device Error".
                    If batteryVoltage = 0 Then

                        modemStrings(3) = "Modem bağlantısı normal olarak kuruldu ancak DKG-705'ten veri alınamadı !"
                        dsBaseList.Tables(0).Rows(peryodikCount)("durum") = "Device Error"

                    End If

                    modemStrings(4) = "-------------------------------------"
                    modemStrings(5) = "Yakıt Seviyesi: % " & fuelLevel
                    modemStrings(6) = "Motor Harareti: "
                    modemStrings(7) = "Yağ Basıncı: " & oilPressure
                    modemStrings(8) = "-------------------------------------"
                    modemStrings(9) = "Şebeke Voltaj Fazı R: " & networkVoltagePhaseR & " Volt"
                    modemStrings(10) = "Şebeke Voltaj Fazı S: " & networkVoltagePhaseS & " Volt"
                    modemStrings(11) = "Şebeke Voltaj Fazı T: " & networkVoltagePhaseT & " Volt"
                    modemStrings(12) = "Jeneratör Voltaj Fazı R: " & generatorVoltagePhaseU & " Volt"
                    modemStrings(13) = "Jeneratör Voltaj Fazı S: " & generatorVoltagePhaseV & " Volt"
                    modemStrings(14) = "Jeneratör Voltaj Fazı T: " & generatorVoltagePhaseW & " Volt"
                    modemStrings(15) = "Toplam Güç(KW): "
                    modemStrings(16) = "Akü Voltajı: " & batteryVoltage & " Volt"

                ElseIf systemLang = "en" Then


                    modemStrings(1) = gunClock & "." & ayClock & "." & yilClock & "     Time:   " & saatClock & ":" & dakikaClock
                    modemStrings(2) = "-------------------------------------"


                    If alarmString <> "" Then
                        modemStrings(3) = alarmString
                        dsBaseList.Tables(0).Rows(peryodikCount)("durum") = "Alarm !"
                    Else
                        modemStrings(3) = "No Alarm"
                        dsBaseList.Tables(0).Rows(peryodikCount)("durum") = "Normal"
                    End If


                    ' The same rules as the Turkish branch apply: "Device Error" replaces either
                    ' alarm status whenever the battery reading is still zero.
                    If batteryVoltage = 0 Then

                        modemStrings(3) = "Modem connection is ok but the control device is not working properly !"
                        dsBaseList.Tables(0).Rows(peryodikCount)("durum") = "Device Error"

                    End If

                    modemStrings(4) = "-------------------------------------"
                    modemStrings(5) = "Fuel Level: " & fuelLevel & " %"
                    modemStrings(6) = "Engine Temperature: "
                    modemStrings(7) = "Oil Pressure: " & oilPressure
                    modemStrings(8) = "-------------------------------------"
                    modemStrings(9) = "Main Voltage R: " & networkVoltagePhaseR & " Volt"
                    modemStrings(10) = "Main Voltage S: " & networkVoltagePhaseS & " Volt"
                    modemStrings(11) = "Main Voltage T: " & networkVoltagePhaseT & " Volt"
                    modemStrings(12) = "Generator Voltage R: " & generatorVoltagePhaseU & " Volt"
                    modemStrings(13) = "Generator Voltage S: " & generatorVoltagePhaseV & " Volt"
                    modemStrings(14) = "Generator Voltage T: " & generatorVoltagePhaseW & " Volt"
                    modemStrings(15) = "Total Power(KW): "
                    modemStrings(16) = "Battery Voltage: " & batteryVoltage & " Volt"

                End If


                ' The whole list, with the updated durum, is written back to BASELIST.xml and also
                ' copied to the day's OG file. Later ticks and the second pass read these
                ' statuses.
                dsBaseList.AcceptChanges()
                dsBaseList.WriteXml(Application.StartupPath & "\BASELIST.xml")

                dsBaseList.WriteXml(Application.StartupPath & "\reports\OUTGOING\OG" & yilClock & ayClock & gunClock & ".xml")
                dsBaseList.Clear()
                dsBaseList = Nothing

                ' The name joins city, area, phone and date. For example, "X", "Y" and "123" give
                ' "XY123" followed by the date and ".txt". The delete that follows makes a repeat
                ' call on the same day replace the file.
                fileName = Application.StartupPath & "\reports\OUTGOING\" & sehirModem & alanModem & telModem & yilClock & ayClock & gunClock & ".txt"

                If IO.File.Exists(fileName) Then
                    IO.File.Delete(fileName)
                End If
                System.Threading.Thread.Sleep(100)

                sr = New IO.StreamWriter(fileName)

                ' Each line goes both to the file and to the on-screen message list.
                For index = 0 To 16
                    sr.WriteLine(modemStrings(index))

                    WriteMessage(modemStrings(index), True)

                Next
                sr.Close()

            End If

            ' From tick 14 the call is over. The counter goes back to 0 and the row index
            ' advances, so the next dialing step takes the following site.
            If callModemsTimeOut >= 14 Then

                If (Not IsNothing(gaugeForm)) Then

                    If gaugeForm.WindowState = FormWindowState.Normal Then
                        gaugeForm.Close()
                    End If

                End If

                callModemsTimeOut = 0
                peryodikCount = peryodikCount + 1

                modemAcildi = False
                tmrCallModems.Enabled = False
                tmrCallModems.Stop()
                tmrCallModemShouldCont = True
                tmrRS232.Stop()
                tmrRS232.Enabled = False
                closeNokta()
                tmrInternetModem.Enabled = True
                tmrInternetModem.Start()


            End If


            ' When no carrier was reported, the dialed row is saved as "Modem Error" before
            ' peryodikCount advances. The second pass will therefore redial that site.
            If modemNoCarrier = True Then


                dsBaseList = New DataSet
                dsBaseList.ReadXml(Application.StartupPath & "\BASELIST.xml")
                dsBaseList.Tables(0).Rows(peryodikCount)("durum") = "Modem Error"
                dsBaseList.AcceptChanges()
                dsBaseList.WriteXml(Application.StartupPath & "\BASELIST.xml")

                callModemsTimeOut = 0
                peryodikCount = peryodikCount + 1

                WriteMessage(LocRM.GetString("strModemFail"), True)
                sbpStatus.Text = LocRM.GetString("strModemFail")
                Log("- " & LocRM.GetString("strModemFail") & vbCrLf)

                modemNoCarrier = False


            End If


        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " Button Modem Accept's Send "

    ''' <summary>
    ''' This handler has two cases. If no modem connection is marked open, it closes the link and
    ''' clears the counters. Otherwise it also hangs up through closeNokta and ends any daily round,
    ''' resetting the row index and restarting the internet modem timer.
    ''' </summary>
    Private Sub btnDisconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            If modemAcildi = False Then

                closeConnection()

                tmrReceiveSendModem.Stop()
                tmrReceiveSendModem.Enabled = False
                modemTimeout = 0
                modemSayaci = 0
                modemSayaciMantiksal = False
                modemAcildi = False
                comAcildi = False

                If btnModem.Checked = True Or btnGPRS.Checked = True Or btnLandMod.Checked = True Then

                    grpModem.Enabled = True
                    txtMainTel.Enabled = True
                    btnCall.Enabled = True

                End If

            Else

                modemAcildi = False

                closeNokta()
                closeConnection()

                tmrReceiveSendModem.Stop()
                tmrReceiveSendModem.Enabled = False
                modemTimeout = 0
                modemSayaci = 0
                modemSayaciMantiksal = False
                modemAcildi = False
                comAcildi = False

                tmrCallModems.Stop()
                tmrCallModems.Enabled = False
                tmrCallModemShouldCont = False
                peryodikCount = 0

                callModemsTimeOut = 0
                tmrInternetModem.Enabled = True
                tmrInternetModem.Start()

                If btnModem.Checked = True Or btnGPRS.Checked = True Or btnLandMod.Checked = True Then

                    grpModem.Enabled = True
                    txtMainTel.Enabled = True
                    btnCall.Enabled = True
                    btnKaydet.Enabled = True
                    btnDailyStop.Enabled = False

                End If

            End If

            btGaugePositioning.Enabled = True
            btnStartSoftware.Enabled = False


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Hangs up the modem and clears all shared call state. Every exit path of the polling round
    ''' and both stop buttons call it.
    ''' </summary>
    Private Sub closeNokta()

        Try

            modemAcildi = False


            ' The pauses before and after "+++" follow the Hayes escape sequence, which needs
            ' silence on both sides to switch the modem from data to command mode. ATH0 then hangs
            ' up the line.
            System.Threading.Thread.Sleep(1500)
            SerialPortOne.Write("+++")

            Log("+++" & vbCrLf)

            System.Threading.Thread.Sleep(1200)

            SerialPortOne.Write("ATH0" & Chr(13))

            Log("ATH0" & vbCrLf)

            System.Threading.Thread.Sleep(500)

            ' Setting the window to Normal first makes the Close happen in any state. The tick's
            ' own checks close the gauge form only when it is already Normal.
            If (Not IsNothing(gaugeForm)) Then
                gaugeForm.WindowState = FormWindowState.Normal
                gaugeForm.Close()
            End If

            btnStartSoftware.Enabled = False

            tmrRecieveData.Enabled = False
            tmrRS232.Stop()
            tmrRS232.Enabled = False

            System.Threading.Thread.Sleep(500)

            tmrReceiveSendModem.Stop()
            tmrReceiveSendModem.Enabled = False

            System.Threading.Thread.Sleep(100)

            ' The internet modem timer is started only when it is not already enabled.
            If tmrInternetModem.Enabled = False Then
                tmrInternetModem.Enabled = True
                tmrInternetModem.Start()
            End If


            ' callModemsTimeOut and peryodikCountMax are zeroed here, replacing whatever value a
            ' caller set just before. If an earlier serial write failed, the Catch skips these
            ' resets.
            alarmString = ""
            modemTimeout = 0
            modemSayaci = 0
            modemSayaciMantiksal = False
            modemAcildi = False
            comAcildi = False
            callModemsTimeOut = 0
            peryodikCountMax = 0
            ringDetected = False

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Dials the number typed in txtMainTel once, outside the daily round. It needs an already open
    ''' serial port, and tmrReceiveSendModem is started before the dial string is sent.
    ''' </summary>
    Private Sub btnCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCall.Click

        If SerialPortOne.IsOpen = True Then

            txtMainTel.Enabled = False
            telModem = txtMainTel.Text
            btnCall.Enabled = False

            tmrReceiveSendModem.Start()
            System.Threading.Thread.Sleep(200)

            WriteMessage("********************************************************************", True)


            ' Here btnGPRS picks the ATDI prefix, whereas the daily round checks chkGPRS.
            If btnGPRS.Checked = True Then
                SerialPortOne.Write("ATDI" & telModem & Chr(13))
                Log("ATDI" & telModem & vbCrLf)
            Else
                SerialPortOne.Write("ATDT" & telModem & Chr(13))
                Log("ATDT" & telModem & vbCrLf)
            End If


            WriteMessage(LocRM.GetString("strCalling") & " " & txtMerkez.Text & " -- " & txtMainAlan.Text & " -- " & txtMainTel.Text & " : " & FormatDateTime(Now, DateFormat.GeneralDate).Substring(FormatDateTime(Now, DateFormat.GeneralDate).Length - 8, 8), True)
            WriteMessage("********************************************************************", True)

            System.Threading.Thread.Sleep(100)


            If GaugeAcik = False Then
                WriteMessage(LocRM.GetString("strModemStarted"), True)
                sbpStatus.Text = LocRM.GetString("strModemStarted")
                Log(LocRM.GetString("strModemStarted") & vbCrLf)
            End If

        Else
            MsgBox("First you should connect to modem!")
        End If


    End Sub

    ''' <summary>
    ''' Both branches also end the daily round: the call timer is stopped, peryodikCount and the
    ''' tick counter return to 0, and the daily-call buttons are restored at the end.
    ''' </summary>
    Private Sub btnDailyStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDailyStop.Click
        Try


            If modemAcildi = False Then

                closeConnection()

                tmrReceiveSendModem.Stop()
                tmrReceiveSendModem.Enabled = False
                modemTimeout = 0
                modemSayaci = 0
                modemSayaciMantiksal = False
                modemAcildi = False
                comAcildi = False

                ' Between two calls of a daily run no line is up, but the run itself is ended too.
                tmrCallModems.Stop()
                tmrCallModems.Enabled = False
                tmrCallModemShouldCont = False
                peryodikCount = 0
                callModemsTimeOut = 0

                If btnModem.Checked = True Or btnGPRS.Checked = True Or btnLandMod.Checked = True Then

                    grpModem.Enabled = True
                    txtMainTel.Enabled = True
                    btnCall.Enabled = True

                End If

            Else

                ' With a connection marked open, the line is first hung up through closeNokta
                ' before the link is closed.
                modemAcildi = False

                closeNokta()
                closeConnection()

                tmrReceiveSendModem.Stop()
                tmrReceiveSendModem.Enabled = False
                modemTimeout = 0
                modemSayaci = 0
                modemSayaciMantiksal = False
                modemAcildi = False
                comAcildi = False

                tmrCallModems.Stop()
                tmrCallModems.Enabled = False
                tmrCallModemShouldCont = False
                peryodikCount = 0

                callModemsTimeOut = 0
                tmrInternetModem.Enabled = True
                tmrInternetModem.Start()

                If btnModem.Checked = True Or btnGPRS.Checked = True Or btnLandMod.Checked = True Then

                    grpModem.Enabled = True
                    txtMainTel.Enabled = True
                    btnCall.Enabled = True
                    btnKaydet.Enabled = True
                    btnDailyStop.Enabled = False

                End If

            End If

            ' Whichever branch ran, the buttons end up ready for a new daily run.
            btGaugePositioning.Enabled = True
            btnStartSoftware.Enabled = False

            btnKaydet.Enabled = True
            btnDailyCall.Enabled = True
            btnDailyStop.Enabled = False


        Catch ex As Exception

        End Try
    End Sub


    Private Sub btnKaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKaydet.Click

        updateProgramParametersSaat()

    End Sub

    ''' <summary>
    ''' Saves the daily call settings to the Settings section of settings.ini. These are the call
    ''' time, the peryodikAra flag and the GPRS flag, each written as a string.
    ''' </summary>
    Private Sub updateProgramParametersSaat()

        Dim iniOptionsClick As IniFile
        Dim strSaat As String

        iniOptionsClick = New IniFile(Application.StartupPath & "\settings.ini")


        ' The hour and minute combo texts are joined with a colon, so "08" and "30" become
        ' "08:30".
        strSaat = cmbSaat.Text & ":" & cmbDakika.Text

        iniOptionsClick.WriteString("Settings", "saat", strSaat)

        If chkMainPeryodik.Checked = True Then
            iniOptionsClick.WriteString("Settings", "peryodikAra", "True")
        Else
            iniOptionsClick.WriteString("Settings", "peryodikAra", "False")
        End If

        If chkGPRS.Checked = True Then
            iniOptionsClick.WriteString("Settings", "GPRS", "True")
        Else
            iniOptionsClick.WriteString("Settings", "GPRS", "False")
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Opens the frmModemEkle dialog modally and keeps it in activeChildForm.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click


        activeChildForm = New frmModemEkle
        activeChildForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Hides the site list, the incoming call list and the changes group.
    ''' </summary>
    Private Sub btnKapat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKapat.Click

        lstNoktalar.Visible = False
        lstGelenAramalar.Visible = False
        grpChanges.Visible = False

    End Sub

End Class
