' Handles the dialing side of the main form. It switches between modem and local modes, watches
' the serial port for modem replies until a link is declared up, lists outgoing and incoming call
' records from XML report files, and starts the daily call round. The modem handlers share state
' through form fields: frmMainModem, modemTimeout, modemSayaci, modemSayaciMantiksal and
' tmrCallModemShouldCont. btnKaydet being disabled means a daily round is running.
' tmrReceiveSendModem either hands a live link to tmrRS232 and tmrRecieveData, or hands control
' back to tmrCallModems or tmrInternetModem when the call fails.
Imports Microsoft.Win32.Registry
Imports Microsoft.Win32.RegistryKey
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports System.Xml


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Code Behind the GUI "

    Private Sub btnModem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModem.CheckedChanged
        ' Any of the three modem options hides the local download group and sets frmMainModem. The
        ' download group shows again only when none of them is checked. Init checks this box from
        ' settings.ini before the log file is opened, so nothing is logged then.
        If btnModem.Checked = True Or btnGPRS.Checked = True Or _
           btnLandMod.Checked = True Then
            Me.grpDownload.Visible = False
            frmMainModem = True
            If (Not IsNothing(sLog)) Then Log("Modem Checked" & Chr(13) & Chr(10))
        Else
            Me.grpDownload.Visible = True
            Me.grpDownload.Enabled = True
            frmMainModem = False
            If (Not IsNothing(sLog)) Then Log("Local Checked" & Chr(13) & Chr(10))
        End If
    End Sub
    ''' <summary>
    ''' Handles both the GPRS and land-modem buttons and applies the same rule as
    ''' btnModem_CheckedChanged, but writes no log line.
    ''' </summary>
    Private Sub btnGPRS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGPRS.CheckedChanged, btnLandMod.CheckedChanged
        If btnModem.Checked = True Or btnGPRS.Checked = True Or _
           btnLandMod.Checked = True Then
            Me.grpDownload.Visible = False
            frmMainModem = True
        Else
            Me.grpDownload.Visible = True
            Me.grpDownload.Enabled = True
            frmMainModem = False
        End If

    End Sub
    Private Sub btnParamSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Forces a garbage collection before the parameter window opens.
        System.GC.Collect()
        Call showParameterWindow()

    End Sub
    Private Sub btnReport_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The report selector is kept in the chartForm field and shown modally, so this handler
        ' returns only after it closes.
        chartForm = New frmReportSelect
        chartForm.ShowDialog()
    End Sub
    Private Function ConvertByteArrayToString(ByVal bt() As Byte) _
          As String
        ' UnicodeEncoding is UTF-16 little-endian with two bytes per character, so a byte array of
        ' odd length leaves its last byte without a full character.
        Dim enc As New System.Text.UnicodeEncoding
        Return enc.GetString(bt)
    End Function
    Private Function ConvertByteArrayToStringUTF8(ByVal bt() As Byte) _
  As String
        ' Same as ConvertByteArrayToString but decodes the bytes as UTF-8.
        Dim enc As New System.Text.UTF8Encoding
        Return enc.GetString(bt)
    End Function

    ''' <summary>
    ''' Reverses ConvertByteArrayToString: "AB" becomes the four bytes 41 00 42 00.
    ''' </summary>
    Public Shared Function ConvertStringToByteArray(ByVal stringToConvert As String) _
         As Byte()
        Dim enc As New System.Text.UnicodeEncoding
        Dim result As Byte() = enc.GetBytes(stringToConvert)
        Return result
    End Function

    ''' <summary>
    ''' Runs once per tick while a modem call is in progress. It reads the modem's result text,
    ''' counts ticks after a connect reply, and then either declares the link up or gives up after
    ''' 60 ticks.
    ''' </summary>
    Private Sub tmrReceiveSendModem_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReceiveSendModem.Tick
        Try
            modemTimeout = modemTimeout + 1
            ' The bar cycles from 0 to 14, so it shows activity rather than progress toward the
            ' 60-tick limit.
            ProgressBar1.Value = modemTimeout Mod 15
            System.Diagnostics.Debug.WriteLine("tmrReceiveSendModem")
            ' The timeout counts every tick, even after a connect reply. If the link is not
            ' declared up within 60 ticks, this failure path wins.
            If modemTimeout >= 60 Then

                modemNoCarrier = True
                modemSayaci = 0
                Call WriteMessage(LocRM.GetString("strModemFail"), True)
                sbpStatus.Text = LocRM.GetString("strModemFail")
                tmrReceiveSendModem.Stop()
                tmrReceiveSendModem.Enabled = False
                Call closeNokta()

                ' A disabled btnKaydet means a daily round is running, so the next call is
                ' triggered. When a single manual call fails, the counters are reset and the
                ' dialing controls are re-enabled instead.
                If btnKaydet.Enabled = False And tmrCallModemShouldCont = True Then
                    tmrCallModems.Start()
                    Thread.Sleep(500)
                ElseIf btnKaydet.Enabled = True Then

                    modemTimeout = 0
                    modemSayaci = 0
                    modemSayaciMantiksal = False
                    modemAcildi = False
                    comAcildi = False
                    If btnModem.Checked = True Or btnGPRS.Checked = True Or _
                       btnLandMod.Checked = True Then
                        grpModem.Enabled = True
                        txtMainTel.Enabled = True
                        btnCall.Enabled = True
                        btnKaydet.Enabled = True
                        btnDailyCall.Enabled = True
                        btnDailyStop.Enabled = False
                    End If

                End If

                ' In both cases the internet-modem timer is restarted before the handler returns.
                tmrInternetModem.Enabled = True
                tmrInternetModem.Start()
                Exit Sub
            End If


            ' The port is read only until a connect reply has been seen. After that, later ticks
            ' just count.
            If modemSayaciMantiksal = False Then
                Dim uzunluk As Integer = Me.SerialPortOne.BytesToRead
                Dim dizi(uzunluk) As Byte

                If uzunluk > 0 Then
                    Me.SerialPortOne.Read(dizi, 0, dizi.Length)
                    Thread.Sleep(1200) 'Visual Basic değişiklik yapıldıktan sonra doğru çalıştı
                    Dim message As String = ConvertUnicodeBytesToASCIIString(dizi)

                    ' Leading whitespace is removed so that a reply starting with a line break is
                    ' still matched.
                    message = message.TrimStart

                        System.Diagnostics.Debug.WriteLine("tmrReceiveSendModem'den  " & message)


                        ' "CON" is tested first, so any reply containing it is treated as
                        ' connecting, even if it also contains a failure word.
                        If (message.Contains("CON") Or message.Contains("CONNECT")) Then
                            System.Diagnostics.Debug.WriteLine(message)
                            modemSayaciMantiksal = True
                            Call WriteMessage(LocRM.GetString("strModemConnecting"), True)
                            sbpStatus.Text = LocRM.GetString("strModemConnecting")

                        ElseIf message.Contains("CARRIER") Or message.Contains("BUSY") Or message.Contains("ERROR") Or message.Contains("NO") Then

                            modemSayaci = 0
                            tmrReceiveSendModem.Stop()
                            tmrReceiveSendModem.Enabled = False
                            modemSayaciMantiksal = False
                            ProgressBar1.Value = 0
                            Call WriteMessage(message, True)
                            Call WriteMessage(LocRM.GetString("strDisconnected"), True)
                            sbpStatus.Text = ""

                            ' A running daily round moves on to the next number with
                            ' callModemsTimeOut reset to 0. Otherwise the internet-modem timer is
                            ' started, unless it is already enabled.
                            If btnKaydet.Enabled = False And tmrCallModemShouldCont = True Then
                                modemNoCarrier = True
                                callModemsTimeOut = 0
                                Thread.Sleep(100)
                                tmrCallModems.Start()
                                Thread.Sleep(200)
                            ElseIf tmrInternetModem.Enabled = False Then
                                tmrInternetModem.Enabled = True
                                tmrInternetModem.Start()

                            End If
                            Call closeNokta()
                        End If
                End If


            End If

            ' The counter starts on the same tick as the connect reply. If CONNECT arrives on tick
            ' n, modemSayaci is 1 on tick n, reaches 5 on tick n+4 and 8 on tick n+7.
            If modemSayaciMantiksal = True Then
                modemSayaci = modemSayaci + 1
            End If


            ' While the port is open, ticks 5 to 8 after the connect send the packet below, four
            ' times in all, before the link is declared up on tick 8. If the port is closed here,
            ' modemSayaci still climbs past 8, so only the 60-tick timeout ends the call.
            If modemSayaci >= 5 Then
                If SerialPortOne.IsOpen = True Then
                    Application.DoEvents()
                    ' RASGELE TİMEOUT HATALARINI AZALTMAK İÇİN DTK417 İÇİN ÖZEL BİR KOMUT GÖNDERİLDİ
                    If (chooseDevice <> "527") And (chooseDevice <> "537") And (chooseDevice <> "547") Then
                        Dim payload(8) As Byte
                        Dim command, node, lastData, crcByte As Byte
                        Dim crc, index As Integer
                        command = SOM
                        node = 9
                        lastData = 2
                        Call sendData(command)
                        Call sendData(node)
                        Call sendData(lastData)
                        ' The checksum is the plain sum of every byte sent: the three header bytes
                        ' and the nine payload bytes.
                        crc = command + node + lastData

                        payload(0) = &H81
                        payload(1) = &H0
                        payload(2) = &H0
                        payload(3) = &H0
                        payload(4) = &H0
                        payload(5) = &H0
                        payload(6) = &H0
                        payload(7) = &H0
                        payload(8) = &H0

                        For index = 0 To 8
                            Call sendData(payload(index))
                            crc = crc + payload(index)
                        Next
                        ' Keeping the last two hex digits is the same as taking the sum modulo
                        ' 256. For example, a sum of 300 gives Hex "12C", then "2C", then 44.
                        If crc > 255 Then
                            crcByte = CByte(CLng("&H" & Hex(crc).Substring(Hex(crc).Length - 2, 2)))
                        Else
                            crcByte = CByte(crc)
                        End If
                        Call sendData(crcByte)
                    End If

                    ' The link counts as up now. The internet-modem timer is stopped, and the
                    ' RS232 and data-receive timers take over the port.
                    If modemSayaci = 8 Then
                        Application.DoEvents()
                        modemAcildi = True
                        comAcildi = True
                        tmrInternetModem.Stop()
                        tmrInternetModem.Enabled = False

                        tmrRS232.Enabled = True
                        tmrRS232.Start()

                        System.Diagnostics.Debug.WriteLine("tmrReceiveSendModem")
                        tmrRecieveData.Enabled = True
                        tmrRecieveData.Start()
                        ProgressBar1.Value = 0
                        ' The last eight characters of the formatted date and time are appended,
                        ' which gives the time of connection.
                        Call WriteMessage(LocRM.GetString("strModemConnected") & " : " & FormatDateTime(Date.Now).Substring(FormatDateTime(Date.Now).Length - 8, 8), True)
                        sbpStatus.Text = LocRM.GetString("strModemConnected")
                        isDeviceConnected = True
                        modemSayaci = 0
                        tmrReceiveSendModem.Stop()
                        tmrReceiveSendModem.Enabled = False

                        modemSayaciMantiksal = False
                        btnStartSoftware.Enabled = True
                        ' A running daily round resumes with callModemsTimeOut set to 4 here,
                        ' rather than the 0 used after a failed call.
                        If (btnKaydet.Enabled = False) And (tmrCallModemShouldCont = True) Then
                            callModemsTimeOut = 4
                            Thread.Sleep(100)
                            tmrCallModems.Start()
                            Thread.Sleep(200)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception in the tick, such as a read on a closed port, is shown in the status
            ' box unless GaugeAcik is set. The timer keeps running.
            If GaugeAcik = False Then
                txtStatus.Text = "ComPort is closed ! :" & ex.Message

            End If
        End Try

    End Sub
    Private Sub btnStartServer_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call connectToWebServer()
    End Sub
    Private Sub btnStopServer_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call disconnectFromWebServer()
    End Sub
    ''' <summary>
    ''' The outgoing list is cleared and brought to the front before it is refilled, because listele
    ''' only adds items.
    ''' </summary>
    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        lstNoktalar.Items.Clear()
        lstNoktalar.Visible = True
        lstGelenAramalar.Visible = False
        lstNoktalar.BringToFront()
        Call listele()

    End Sub
  
    ''' <summary>
    ''' Fills lstNoktalar from BASELIST.xml, or from the archived outgoing file for the picked date
    ''' when the archive box is checked. Each child of the root becomes one row.
    ''' </summary>
    Public Sub listele()
        Try
            Dim kolon() As String
            Dim node As XmlNode
            Dim liItem As Object
            Dim alanlar As String
            Dim root As XmlElement
            Dim Document As XmlDocument = New XmlDocument
            Document.XmlResolver = Nothing
            Dim gun, ay, yil As String
            If ChkBoxArsiv.Checked = False Then
                Document.Load(Application.StartupPath & "\BASELIST.xml")
            Else

                gun = DateTimePicker1.Value.Day.ToString
                ay = DateTimePicker1.Value.Month.ToString
                yil = DateTimePicker1.Value.Year.ToString
                ' Day and month are padded to two digits, so 5 March 2021 reads OG20210305.xml.
                If gun.Length = 1 Then gun = "0" & gun
                If ay.Length = 1 Then ay = "0" & ay
                If yil.Length = 1 Then yil = "0" & yil
                Dim dosyaYolu As String = Application.StartupPath & "\reports\OUTGOING\OG" & yil & ay & gun & ".xml"
                If System.IO.File.Exists(dosyaYolu) = True Then
                    Document.Load(dosyaYolu)
                Else
                    MsgBox(LocRM.GetString("FileNotFound"))
                    Exit Sub
                End If
            End If

            root = Document.DocumentElement
            node = root.FirstChild
            ' The field names of the first child are read, but kolon is overwritten for each row
            ' before use, so they do not shape the columns.
            alanlar = GetAttributesAndNames(node)
            kolon = alanlar.Split(CChar("|"))
            Dim subItem As Object
            For Each node In root.ChildNodes
                ' GetAttributeAndNameValues returns the node's values joined by "|". The first
                ' value becomes the row text and the rest become subitems.
                alanlar = GetAttributeAndNameValues(node)
                kolon = alanlar.Split(CChar("|"))
                If kolon.Length > 0 Then
                    liItem = New ListViewItem(kolon(0))
                    For i As Integer = 1 To kolon.Length - 1
                        subItem = New ListViewItem.ListViewSubItem(liItem, kolon(i))
                        liItem.SubItems.Add(subItem)
                        ' The tag is the row's second field. It is set only when the row has at
                        ' least two fields.
                        liItem.Tag = kolon(1)
                        ' A field that exactly matches a status word sets the row colour. When
                        ' several fields match, the last one wins.
                        If kolon(i) = "Alarm !" Then
                            liItem.ForeColor = Color.Red
                        ElseIf kolon(i) = "Normal" Then
                            liItem.ForeColor = Color.Green

                        ElseIf kolon(i) = "Modem Error" Then

                            liItem.ForeColor = Color.DarkGoldenrod
                        ElseIf kolon(i) = "Device Error" Then

                            liItem.ForeColor = Color.OrangeRed
                        End If

                    Next
                    lstNoktalar.Items.Add(liItem)

                End If

            Next
            Dim kolonHeader As ColumnHeader
            For Each kolonHeader In lstNoktalar.Columns
                ' A width of -2 makes WinForms size each column to fit its header.
                kolonHeader.Width = -2
            Next

        Catch ex As Exception
            ' Every failure, including malformed XML, shows the same file-not-found message.
            MsgBox(LocRM.GetString("FileNotFound"))
        End Try
    End Sub

    Private Sub btnIncoming_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncoming.Click
        lstGelenAramalar.Items.Clear()
        lstGelenAramalar.Visible = True
        lstNoktalar.Visible = False
        lstGelenAramalar.BringToFront()
        Call listeleGelenler()

    End Sub

    ''' <summary>
    ''' Loads incoming calls for today, or for the picked date when the archive box is checked, from
    ''' Reports\INCOMING\RECEIVE plus yyyymmdd.xml. Rows are built the same way as in listele, but
    ''' without status colours.
    ''' </summary>
    Private Sub listeleGelenler()
        Try
            Dim kolon() As String
            Dim node As XmlNode
            Dim liItem As Object
            Dim alanlar As String
            Dim root As XmlElement
            Dim Document As XmlDocument = New XmlDocument
            Document.XmlResolver = Nothing
            Dim gun, ay, yil As String

            If ChkBoxArsiv.Checked = False Then
                gun = Now.Day.ToString
                ay = Now.Month.ToString
                yil = Now.Year.ToString
                If gun.Length = 1 Then gun = "0" & gun
                If ay.Length = 1 Then ay = "0" & ay
                If yil.Length = 1 Then yil = "0" & yil
                Dim dosyaYolu As String = Application.StartupPath & "\Reports\INCOMING\RECEIVE" & yil & ay & gun & ".xml"

                If System.IO.File.Exists(dosyaYolu) = True Then
                    Document.Load(dosyaYolu)
                Else
                    MsgBox(LocRM.GetString("FileNotFound"))
                    Exit Sub
                End If

            Else

                gun = DateTimePicker1.Value.Day.ToString
                ay = DateTimePicker1.Value.Month.ToString
                yil = DateTimePicker1.Value.Year.ToString
                If gun.Length = 1 Then gun = "0" & gun
                If ay.Length = 1 Then ay = "0" & ay
                If yil.Length = 1 Then yil = "0" & yil

                Dim dosyaYolu As String = Application.StartupPath & "\Reports\INCOMING\RECEIVE" & yil & ay & gun & ".xml"

                If System.IO.File.Exists(dosyaYolu) = True Then
                    Document.Load(dosyaYolu)
                Else
                    MsgBox(LocRM.GetString("FileNotFound"))
                    Exit Sub
                End If
            End If

            root = Document.DocumentElement
            node = root.FirstChild
            alanlar = GetAttributesAndNames(node)
            kolon = alanlar.Split(CChar("|"))

            Dim subItem As Object
            ' As in listele, each root child becomes a row, and its tag is the second field when
            ' there is one.
            For Each node In root.ChildNodes
                alanlar = GetAttributeAndNameValues(node)
                kolon = alanlar.Split(CChar("|"))
                If kolon.Length > 0 Then
                    liItem = New ListViewItem(kolon(0))
                    For i As Integer = 1 To kolon.Length - 1
                        subItem = New ListViewItem.ListViewSubItem(liItem, kolon(i))
                        liItem.SubItems.Add(subItem)
                        liItem.Tag = kolon(1)
                    Next
                    lstGelenAramalar.Items.Add(liItem)
                End If
            Next

            Dim kolonHeader As ColumnHeader
            For Each kolonHeader In lstGelenAramalar.Columns
                kolonHeader.Width = -2
            Next

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Starts the daily call round only when no incoming ring is pending. Disabling btnKaydet marks
    ''' the round as running for the modem tick handler. callModemsTimeOut is reset so that
    ''' tmrCallModems starts its count from zero.
    ''' </summary>
    Private Sub btnDailyCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDailyCall.Click
        If ringDetected = False Then
            cokluAramaSayisi = False
            tmrCallModems.Enabled = True
            callModemsTimeOut = 0
            btnKaydet.Enabled = False
            btnDailyCall.Enabled = False
            btnDailyStop.Enabled = True
        Else
            MsgBox(LocRM.GetString("strGelenAramaVar"))
        End If
    End Sub

#End Region

End Class
