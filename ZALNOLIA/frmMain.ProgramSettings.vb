' Partial form code that loads program settings from settings.ini, checks a web server for a newer
' version, trims the report and log files, and runs the byte-level side of a device download
' protocol. getProgramParameters fills shared fields such as language, chooseDevice, updateTime
' and swVersion, and checkForUpdates and the message handlers rely on those fields. Incoming bytes
' use a ring buffer made of inbuf, inrpt and inwpt, and outgoing bytes use one made of outbuf,
' outrpt and outwpt. Replies go to messageService by code, and each reply handler advances partNo
' or asks for the next part through sendMessage51. timeOutCheck resends the request when no reply
' comes in time.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports dtkmDigitalClock.dtkmDigitalClock
Imports ralvaFen.ralvaFen
Imports dtkm705Status.ctrl_705Status
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography.X509Certificates
Imports System.Net

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Global Declarations"

#End Region

    ''' <summary>
    ''' Runs the web check only when the last check plus updateTime days is before today, and opens
    ''' frmWarning when the server reports a higher version than swVersion. Any error goes to
    ''' txtStatus unless GaugeAcik is set.
    ''' </summary>
    Public Sub checkForUpdates()
        Try
            ' lastUpDate is read as day.month.year. A missing part or a non-numeric part throws,
            ' and the catch below takes it.
            Dim str_ As String() = Split(lastUpDate, ".")

            Dim lastDate As System.DateTime

            ' Starts from DateTime's default value and adds day-1 days, month-1 months and year-1
            ' years, which rebuilds the stored date. Months and years are added after the day, so
            ' a day beyond the month's length still counts forward from day one.
            lastDate = lastDate.AddDays(str_(0) - 1)

            lastDate = lastDate.AddMonths(str_(1) - 1)

            lastDate = lastDate.AddYears(str_(2) - 1)

            ' updateTime is the interval in days. With 7, a check made on some day next runs eight
            ' days later, because the test is strictly "before today".
            lastDate = lastDate.AddDays(updateTime)

            If lastDate < Now.Date Then

                Dim webMessageResult As String

                webMessageResult = getWebMessage(webMessageTypes.web_message_update_version)

                Dim strHigh As String = Replace(webMessageResult, ".", ",")

                Dim strLow As String = Replace(swVersion, ".", ",")

                ' Both versions become one decimal number in the current culture, with "." turned
                ' into ",". For example, "2.10" and "2.9" compare as 2.1 and 2.9. If the web call
                ' fails, getWebMessage returns Nothing, which counts as 0, so no window opens.
                If CDbl(strHigh) > CDbl(strLow) Then


                    Dim updateForm As New frmWarning

                    updateForm.ShowDialog()

                End If
            End If
            Exit Sub

        Catch ex As Exception
            If Not GaugeAcik Then
                txtStatus.Text = "Invalid parameter set in checkForUpdates :" & ex.Message

            End If
        End Try

    End Sub
#Region "Getinis"
    ''' <summary>
    ''' Loads every setting from settings.ini next to the executable into shared fields and form
    ''' controls, then builds the alarm text arrays for the chosen language. The first exception
    ''' stops the load, so every setting after the failing one keeps its previous value.
    ''' </summary>
    Private Sub getProgramParameters()

        Dim pars As String
        pars = ""

        Dim unitDatas As New IniFile(Application.StartupPath + "\settings.ini")

        Try

            wakeUp = unitDatas.GetString("Settings", "wakeup", "")

            maxDataSize = unitDatas.GetString("Settings", "maxdatasize", "")

            autoAdjust = unitDatas.GetString("Settings", "autoadjust", "")

            audibleWarning = unitDatas.GetString("Settings", "audible", "")

            soundFile = unitDatas.GetString("Settings", "soundfile", "")

            language = unitDatas.GetString("Settings", "language", "")


            ' reg_language is expected to look like "_xx". Empty means Turkish. Any value other
            ' than "_" plus the ini language overrides the ini value, so "_en" with "tr" in the
            ' file gives "en", and that value is written back.
            If reg_language = "" Then

                language = "tr"
                saveLanguageInit(language)
            ElseIf reg_language <> "_" & language Then
                language = reg_language.Substring(1, 2)
                saveLanguageInit(language)
            End If

            serialport = unitDatas.GetString("Settings", "serialport", "")
            GSMserialport = unitDatas.GetString("Settings", "GSMserialport", "")

            ' Only 1, 2 or 3 change useSameGSM. An empty or non-numeric value makes CDbl throw,
            ' which skips all later settings.
            If CDbl(unitDatas.GetString("Settings", "GSMseriBagli", "")) = 1 Then
                useSameGSM = 1
            ElseIf CDbl(unitDatas.GetString("Settings", "GSMseriBagli", "")) = 2 Then
                useSameGSM = 2
            ElseIf CDbl(unitDatas.GetString("Settings", "GSMseriBagli", "")) = 3 Then
                useSameGSM = 3
            End If
            ' The port numbers from the ini get the "COM" prefix, so "3" becomes "COM3".
            tempItemDataPort = New Mylist("COM" & serialport, 0)
            tempGSMDataPort = New Mylist("COM" & GSMserialport, 0)

            ' Only the listed device codes are accepted. An empty or unknown value leaves
            ' chooseDevice as it was.
            pars = unitDatas.GetString("Settings", "choosedDevice", "")
            If pars <> "" Then
                If pars = "207" Then
                    chooseDevice = "207"
                End If
                If pars = "217" Then
                    chooseDevice = "217"
                End If
                If pars = "307" Then
                    chooseDevice = "307"
                End If
                If pars = "317" Then
                    chooseDevice = "317"
                End If
                If pars = "307m" Then
                    chooseDevice = "307m"
                End If
                If pars = "507" Then
                    chooseDevice = "507"
                End If
                If pars = "517" Then
                    chooseDevice = "517"
                End If
                If pars = "527" Then
                    chooseDevice = "527"
                End If
                If pars = "537" Then
                    chooseDevice = "537"
                End If
                If pars = "547" Then
                    chooseDevice = "547"
                End If

            End If

            webServer = unitDatas.GetString("Settings", "webserver", "")


            updateTime = unitDatas.GetString("Settings", "updatetime", "")

            networkEnable = unitDatas.GetString("Settings", "networkenable", "")

            internetUpdate = unitDatas.GetString("Settings", "internetupdate", "")

            networkPassword = unitDatas.GetString("Settings", "networkpassword", "")

            company_id = getDecrypted(unitDatas.GetString("Settings", "companyid", ""))

            swVersion = unitDatas.GetString("Settings", "version", "")

            ' The "saat" value must hold the hour in characters 0 to 1 and the minutes in
            ' characters 3 to 4, so "08:30" gives "08" and "30". A shorter value throws here.
            modemRutinAraSaat = unitDatas.GetString("Settings", "saat", "")

            modemRutinAraSaat = modemRutinAraSaat.Substring(0, 2)
            modemRutinAraDakika = unitDatas.GetString("Settings", "saat", "")
            modemRutinAraDakika = modemRutinAraDakika.Substring(3, 2)

            txtMerkez.Text = unitDatas.GetString("Settings", "merkez", "")
            txtMainAlan.Text = unitDatas.GetString("Settings", "alan", "")
            txtMainTel.Text = unitDatas.GetString("Settings", "tel", "")

            ' The three connection buttons are checked in the order modem, GPRS, serial, and only
            ' the first one marked "True" is set.
            If unitDatas.GetString("Settings", "modemChecked", "") = "True" Then
                btnModem.Checked = True
            ElseIf unitDatas.GetString("Settings", "gprsChecked", "") = "True" Then
                btnGPRS.Checked = True
            ElseIf unitDatas.GetString("Settings", "serialChecked", "") = "True" Then
                btnLocal.Checked = True
            End If

            If unitDatas.GetString("Settings", "peryodikAra", "") = "True" Then
                chkMainPeryodik.Checked = True
            End If

            If unitDatas.GetString("Settings", "GPRS", "") = "True" Then
                chkGPRS.Checked = True
            End If

            cmbSaat.Text = modemRutinAraSaat
            cmbDakika.Text = modemRutinAraDakika

            'External Alarms

            ReDim alarmTypes(0)
            ' Each array starts with one slot and grows by one after every item, so n items end up
            ' in an array with n+1 slots whose last slot is empty. For example, "a,b,c" gives a
            ' UBound of 3.
            ReDim indefDefinitions(0)

            Dim i_ As Integer
            ReDim internalAlarmDefinitions_WARN(0)
            ReDim internalAlarmDefinitions_STOP(0)

            Dim strTypes As String()
            Dim strIndef As String()
            Dim strWarn As String()
            Dim strStop As String()

            ' Only "en" and "tr" fill the split arrays. With any other language the arrays stay
            ' Nothing, and UBound throws into the catch.
            If language = "en" Then
                strTypes = Split(alarmtypesOrtak_en, ",")
                strIndef = Split(indefAlarmsOrtak_en, ",")

            ElseIf language = "tr" Then

                strTypes = Split(alarmtypesOrtak_tr, ",")
                strIndef = Split(indefAlarmsOrtak_tr, ",")

            End If

            For i_ = 0 To UBound(strTypes)
                alarmTypes(i_) = strTypes(i_)
                ReDim Preserve alarmTypes(UBound(alarmTypes) + 1)
            Next i_

            For i_ = 0 To UBound(strIndef)
                indefDefinitions(i_) = strIndef(i_)
                ReDim Preserve indefDefinitions(UBound(indefDefinitions) + 1)
            Next i_

            If language = "en" Then
                strWarn = Split(internalalarm527_WARN_en, ",")
                strStop = Split(internalalarm527_STOP_en, ",")

            ElseIf language = "tr" Then

                strWarn = Split(internalalarm527_WARN_tr, ",")
                strStop = Split(internalalarm527_STOP_tr, ",")

            End If

            For i_ = 0 To UBound(strWarn)
                internalAlarmDefinitions_WARN(i_) = strWarn(i_)
                ReDim Preserve internalAlarmDefinitions_WARN(UBound(internalAlarmDefinitions_WARN) + 1)
            Next i_
            For i_ = 0 To UBound(strStop)
                internalAlarmDefinitions_STOP(i_) = strStop(i_)
                ReDim Preserve internalAlarmDefinitions_STOP(UBound(internalAlarmDefinitions_STOP) + 1)
            Next i_

        Catch ex As Exception
            If Not GaugeAcik Then
                txtStatus.Text = "Invalid parameter set in getProgramParameters : " & ex.Message
            End If
        End Try
    End Sub

#End Region

#Region "Language initializations"
    ''' <summary>
    ''' Writes only the language key back to the Settings section of settings.ini. A failed write is
    ''' reported in txtStatus, not raised.
    ''' </summary>
    Private Sub saveLanguageInit(ByVal language As String)
        Dim statusFileLanguage As New IniFile(Application.StartupPath + "\settings.ini")
        Try
            statusFileLanguage.WriteString("Settings", "language", language)

        Catch ex As Exception
            If Not GaugeAcik Then
                txtStatus.Text = "Invalid message set in saveLanguageInit :" & ex.Message
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first line of the server's reply, or "0" when that line is empty or missing. On
    ''' any failure it returns Nothing, because every exception is swallowed.
    ''' </summary>
    Public Function getWebMessage(ByVal message As webMessageTypes) As String

        getWebMessage = Nothing

        ' Lets the form handle waiting events before the request, which can block for up to the
        ' 5000 ms timeout.
        Application.DoEvents()

        Try

            Dim webPageContent As Stream
            Dim webReader As StreamReader
            Dim tempStr As String
            Dim resultStr As String

            tempStr = ""

            ' Only the update-version type builds a URL. For any other type the URL stays empty,
            ' WebRequest.Create throws, and the function returns Nothing.
            Select Case message

                Case webMessageTypes.web_message_update_version
                    tempStr = "http://" & webServer & "?operation=latestVersion&type=2"
            End Select

            Dim request As WebRequest = System.Net.WebRequest.Create(tempStr)

            Dim wProxy As New WebProxy("myproxy", 80)
            wProxy.BypassProxyOnLocal = True

            request.Proxy = wProxy
            ' This assignment replaces the proxy set on the line above, so requests go through the
            ' system default proxy.
            request.Proxy = System.Net.WebRequest.DefaultWebProxy
            request.Timeout = 5000

            webPageContent = request.GetResponse().GetResponseStream
            webReader = New StreamReader(webPageContent)  'Stream'i okutuyoruz

            resultStr = webReader.ReadLine
            webReader.Close()

            If resultStr = "" Then
                resultStr = "0"
            End If

            getWebMessage = resultStr

            Exit Function

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Shows the tray icon with the message as its tooltip, loading the icon file from a path
    ''' relative to the current working directory.
    ''' </summary>
    Private Sub NotifyIconMessage(ByVal message As String, ByVal [type] As notifyMessage)

        ' The old icon is released before a new one is loaded, so repeated calls do not build up
        ' icon handles.
        If NotifyIcon1.Icon IsNot Nothing Then NotifyIcon1.Icon.Dispose()
        Select Case [type]

            Case notifyMessage.warning

                NotifyIcon1.Icon = New System.Drawing.Icon("icons/warning.ico")
                NotifyIcon1.Visible = True
                NotifyIcon1.Text = message

            Case notifyMessage.update

                NotifyIcon1.Icon = New System.Drawing.Icon("icons/update.ico")
                NotifyIcon1.Visible = True
                NotifyIcon1.Text = message

            Case notifyMessage.info

                NotifyIcon1.Icon = New System.Drawing.Icon("icons/info.ico")
                NotifyIcon1.Visible = True
                NotifyIcon1.Text = message

        End Select


    End Sub

#End Region

    ''' <summary>
    ''' Keeps roughly the newer half of reports/report.txt, starting at a line break, and puts the
    ''' column header line back in front of it.
    ''' </summary>
    Private Sub reduceReportFileSize()

        Try

            Dim fname As String
            Dim fileText As String
            Dim extraLength As Integer
            Dim lenChar As Integer

            fname = "reports/report.txt"

            fileText = String.Empty

            extraLength = 0
            lenChar = 0

            Dim fileReader As System.IO.TextReader

            fileReader = System.IO.File.OpenText(fname)

            fileText = fileReader.ReadToEnd()
            fileReader.Close()


            ' The Double result is rounded into the Integer. A length of 1000 gives 499, so
            ' characters 499 to 999 are kept. An empty file gives -1, and Substring throws before
            ' anything is written.
            extraLength = fileText.Length / 2 - 1

            lenChar = fileText.Length - extraLength

            fileText = fileText.Substring(extraLength, lenChar)

            ' Cutting at the first CRLF drops the partial line. If the kept half has no CRLF,
            ' IndexOf returns -1, Substring throws, and the file is left unchanged because the
            ' writer is not opened yet.
            extraLength = fileText.IndexOf(vbCrLf)

            lenChar = fileText.Length - extraLength

            fileText = fileText.Substring(extraLength, lenChar)

            Dim fileWriter As System.IO.TextWriter

            fileWriter = System.IO.File.CreateText(fname)

            ' The kept text starts with the CRLF itself, so the header ends up on its own line
            ' above the remaining records.
            fileText = "data_name|data_value|data_date" & fileText

            fileWriter.Write(fileText)


            fileWriter.Flush()
            fileWriter.Close()

            Exit Sub

        Catch ex As Exception
            If Not GaugeAcik Then
                txtStatus.Text = "Invalid parameter set in reduceReportFileSize :" & ex.Message
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Trims LOG_FILE the same way as the report file, but adds no header line.
    ''' </summary>
    Private Sub reduceLogFileSize()

        Try

            Dim fname As String
            Dim fileText As String
            Dim extraLength As Integer
            Dim lenChar As Integer

            fname = LOG_FILE

            fileText = String.Empty

            extraLength = 0
            lenChar = 0

            Dim fileReader As System.IO.TextReader

            fileReader = System.IO.File.OpenText(fname)

            fileText = fileReader.ReadToEnd()
            fileReader.Close()

            ' Odd lengths round up before subtracting one: 11 gives 5 and 10 gives 4, so the kept
            ' part is always at least half the file.
            If fileText.Length Mod 2 = 0 Then
                extraLength = fileText.Length / 2 - 1
            End If

            If fileText.Length Mod 2 = 1 Then
                extraLength = (fileText.Length + 1) / 2 - 1
            End If

            lenChar = fileText.Length - extraLength

            fileText = fileText.Substring(extraLength, lenChar)

            extraLength = fileText.IndexOf(vbCrLf)

            lenChar = fileText.Length - extraLength

            fileText = fileText.Substring(extraLength, lenChar)

            Dim fileWriter As System.IO.TextWriter

            fileWriter = System.IO.File.CreateText(fname)

            fileWriter.Write(fileText)

            fileWriter.Flush()
            fileWriter.Close()

            Exit Sub

        Catch ex As Exception
            If Not GaugeAcik Then
                txtStatus.Text = "Invalid parameter set in reduceLogFileSize :" & ex.Message
            End If

        End Try

    End Sub

    ''' <summary>
    ''' When a download is running and no reply has come within the timeout, counts a failure and
    ''' sends the request again. After MAX_FAIL failures in a row, it first resets the download
    ''' state.
    ''' </summary>
    Sub timeOutCheck()
        Try

            Application.DoEvents()

            Dim d As Integer
            Dim timeOut As Integer

            ' A 5000 ms timeout applies while grpModem is enabled, and 1500 ms applies otherwise.
            If grpModem.Enabled Then
                timeOut = 5000
            Else
                timeOut = 1500
            End If


            If downloadSta = 0 Then
                Exit Sub
            End If


            ' 86400000 is the number of milliseconds in a day, so these corrections keep the
            ' elapsed time correct across a counter that wraps every 24 hours. For example, refTim
            ' 86399000 and a current value of 500 give 1500.
            d = instantTmr() - refTim

            If d > 86400000 Then
                d = d - 86400000
            End If


            If d < 0 Then
                d = d + 86400000
            End If

            If d >= timeOut Then
                failCnt = failCnt + 1

                totalFail = totalFail + 1

                ' Only failCnt is reset here. totalFail keeps counting across resets.
                If failCnt >= MAX_FAIL Then

                    ' Timer intervals go back to 100 and 1000 ms for every device except 527, 537
                    ' and 547.
                    If Not (chooseDevice = "527") And Not (chooseDevice = "537") And Not (chooseDevice = "547") Then

                        tmrRecieveData.Interval = 100

                        tmrRS232.Interval = 1000


                    End If
                    failCnt = 0
                    ProgressBar1.Value = 0
                    downloadSta = 0
                    downloaded = False
                    message_sent = False
                End If


                ' The resend happens on every timeout, including the one that has just reset
                ' downloadSta to 0.
                sendMessage51()
            End If

        Catch ex As Exception
            If Not GaugeAcik Then
                WriteMessage("Invalid parameter set in timeOutCheck :" & ex.Message, True)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Sends obuf(0) to obuf(65) one byte at a time, 66 bytes in total, through sendData.
    ''' </summary>
    Private Sub Transmit()

        Dim i As Integer

        For i = 0 To 65
            sendData(obuf(i))
        Next

    End Sub

    ''' <summary>
    ''' The write index advances only while it differs from the read index. Once they are equal the
    ''' buffer is full, and later bytes overwrite that same slot until the reader moves on.
    ''' </summary>
    Private Sub Send(ByVal B As Byte)

        outbuf(outwpt) = B

        If outwpt <> outrpt Then
            outwpt = outwpt + 1
            If outwpt >= BUFSIZ Then
                outwpt = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' inrpt points to the last slot read, so unread bytes run from inrpt+1 up to inwpt-1. For
    ''' example, inwpt 3 and inrpt 0 give 2 bytes, and with BUFSIZ 8, inwpt 1 and inrpt 5 give 3
    ''' bytes, after wrapping from -5.
    ''' </summary>
    Function ibufLen() As Integer

        Dim count As Integer

        count = inwpt - inrpt - 1

        If count < 0 Then
            count = count + BUFSIZ
        End If
        ibufLen = count

    End Function

    ''' <summary>
    ''' Returns the next unread byte and moves the read index onto it, wrapping at BUFSIZ.
    ''' </summary>
    Function readIbuf() As Byte


        Dim i As Integer

        i = inrpt + 1

        If i >= BUFSIZ Then
            i = 0
        End If
        ' When the buffer is empty the index stays put and the byte at the write index is
        ' returned, which is not new data, so ibufLen should be checked before calling.
        If i <> inwpt Then
            inrpt = i
        End If
        readIbuf = inbuf(i)

    End Function

    ''' <summary>
    ''' Sends the parsed reply to its handler by code. Codes other than 1, 2 and 3 are ignored.
    ''' </summary>
    Private Sub messageService()

        If code = 1 Then
            messageService1()
        End If
        If code = 2 Then
            messageService2()
        End If
        If code = 3 Then
            messageService3()
        End If


    End Sub

    Private Sub messageService1()

        ' Devices 527, 537 and 547 accept a measurement reply only with a length of 104 or 106.
        ' Other devices accept any length.
        If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
            If Not len = 106 And Not len = 104 Then
                Exit Sub
            End If
        End If

        handleMessage(messageTypes.message_307_read_measurement_values)

    End Sub

    Private Sub messageService2()            'kaydedilmemis alarmlar var ya da download edilecek yeni bilgiler var

        ' A memory-read reply must be exactly 9 bytes long, and any other length is dropped
        ' without a resend.
        If len <> 9 Then
            Exit Sub
        End If

        handleMessage(messageTypes.message_307_memory_read)

        ' partNo advances only when the reply carries the expected part number, so a repeated part
        ' is not counted twice.
        If mesbuf(0) = partNo Then
            partNo = partNo + 1
        End If

        ' Formatting waits until every part up to endPart has arrived and tmrReceiveAlarmModem is
        ' not running. The download type in downloadSta decides which formatter runs.
        If Not tmrReceiveAlarmModem.Enabled AndAlso partNo >= endPart Then

            If Not (chooseDevice = "527") And Not (chooseDevice = "537") And Not (chooseDevice = "547") Then
                If downloadSta = 2 Then
                    formatEEPROMMessage()
                End If

            Else
                If downloadSta = 2 Then
                    formatEEPROMMessage527()
                End If
            End If

            If downloadSta = 4 Then
                formatCounters()
            End If

            If downloadSta = 5 Then
                formatServiceCounters()
            End If

            ' After the last part the download counts as finished, even when downloadSta held a
            ' value with no formatter.
            downloadSta = 0
            downloaded = True
            message_sent = False
        Else
            ' Until the last part has arrived, each accepted reply requests the next part.
            sendMessage51()
        End If

    End Sub

    Private Sub messageService3()            'yapılacak bir işlem yoksa

        If mesbuf(0) = partNo Then
            partNo = partNo + 1
        End If

        ' Once all parts have arrived the exchange ends without setting downloaded. Before that,
        ' the next part is requested.
        If partNo >= endPart Then

            downloadSta = 0
            message_sent = False
            Exit Sub
        Else
            sendMessage51()

        End If


    End Sub

End Class
