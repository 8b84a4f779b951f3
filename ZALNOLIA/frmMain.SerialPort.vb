' Manages the main form's serial link to the controller device, its log file and the frames sent
' to the device. On load, Init sets up the buffers, lookup tables, settings and log file, and
' openLogFile then opens that log for appending. openPort sets up SerialPortOne, and sometimes
' SerialPortTwo, from the chosen connection mode and device; closePort stops polling and clears
' the connection and server state. Each tmrRS232 tick moves waiting bytes into the ring buffer
' inbuf, passes them in batches to the web server while serverId is set, and in modem mode sends a
' fixed request frame. SendMessage builds memory read and write frames and sends them byte by byte
' through sendData, which logs each sent byte with "+"; received bytes are logged with "-".
Imports System.IO
Imports System.IO.Ports
Imports ADODB
Imports Microsoft.Win32
Imports System.Threading
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region " Code Modules "

    ''' <summary>
    ''' Init must run before openLogFile: Init creates the log file when it is missing, and
    ''' openLogFile opens it with FileMode.Open, which throws if the file does not exist.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MaximizeBox = False
        Me.Text = Me.Text + " v.2.026"
        'Init parameters
        Init()

        'Open log file
        openLogFile()

        ' Only the local mode turns the download group on here; in the other modes it stays as set
        ' in the designer until openPort runs.
        If btnLocal.Checked Then
            grpDownload.Enabled = True
        End If

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Closing is cancelled while the first port is still open, so the user has to disconnect
    ''' through closePort first. Otherwise the log is closed, then disconnectFromWebServer is called
    ''' again and again while serverId is non-zero and internetComputerName is empty.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        Try
            If SerialPortOne.IsOpen Then
                MsgBox(LocRM.GetString("strMustDisconnect"))
                e.Cancel = True
            Else
                'Close file
                closeLogFile()

                'Disconnect from web server
                While serverId <> 0 AndAlso internetComputerName = ""
                    disconnectFromWebServer()
                End While

                'Close port
                If SerialPortOne.IsOpen Then
                    SerialPortOne.Close()
                End If
            End If
        Catch ex As Exception
            'write message to list box
            If GaugeAcik = False Then
                Me.txtStatus.Text = "Invalid parameter set in frmMain_Closing : " + ex.Message
            End If
            Return
        End Try
    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            ShowInTaskbar = True
            NotifyIcon1.ContextMenu = Nothing
        Else
            'Set the ShowInTaskbar and ContextMenu properties on restore
            ShowInTaskbar = True
            NotifyIcon1.ContextMenu = Nothing
        End If

        ' Runs on every resize, so ProgressBar1 is placed again over status panel 2 each time and
        ' follows any change in the panel widths.
        AddControlToStatusBar(sbr, 2, ProgressBar1)
    End Sub

    ''' <summary>
    ''' There are two port profiles. The modem, GPRS and land-modem modes use 9600 baud 8N1 with DTR
    ''' on, RTS off and the default encoding, and may open the second port. The direct mode uses
    ''' 2400 baud, or 9600 for devices 527, 537 and 547, with DTR off, RTS on and ASCII encoding;
    ''' only this branch sets comAcildi and starts the polling and receive timers. SerialPort.Open
    ''' throws if the port is missing or in use, and nothing here catches that, so the exception
    ''' goes to the caller.
    ''' </summary>
    Private Sub openPort()
        If btnModem.Checked Or btnGPRS.Checked Or btnLandMod.Checked Then
            btnConnect.Enabled = False

            SerialPortOne.PortName = tempItemDataPort.Name
            SerialPortOne.BaudRate = 9600
            SerialPortOne.DtrEnable = True
            SerialPortOne.RtsEnable = False
            SerialPortOne.Encoding = System.Text.Encoding.Default

            SerialPortOne.Parity = IO.Ports.Parity.None
            SerialPortOne.DataBits = 8
            SerialPortOne.StopBits = IO.Ports.StopBits.One
            SerialPortOne.Handshake = IO.Ports.Handshake.None

            SerialPortOne.Open()
            ' The second port is opened only when useSameGSM is 2, and it uses tempGSMDataPort
            ' instead of tempItemDataPort.
            If useSameGSM = 2 Then openGSMPort()
            ' Blocks the calling thread for 1.5 s after the port opens, before the status text is
            ' updated.
            Thread.Sleep(1500)

            Debug.Write("SYSTEM: Connection opened")

            If GaugeAcik = False Then
                sbpStatus.Text = LocRM.GetString("strPortOpened")
            End If
        Else
            btnConnect.Enabled = False

            SerialPortOne.PortName = tempItemDataPort.Name

            SerialPortOne.BaudRate = 2400

            ' For example, chooseDevice "537" ends at 9600 baud, while "307" stays at 2400.
            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                SerialPortOne.BaudRate = 9600
            End If

            SerialPortOne.DtrEnable = False
            SerialPortOne.RtsEnable = True
            SerialPortOne.Encoding = New System.Text.ASCIIEncoding

            SerialPortOne.Parity = IO.Ports.Parity.None
            SerialPortOne.DataBits = 8
            SerialPortOne.StopBits = IO.Ports.StopBits.One
            SerialPortOne.Handshake = IO.Ports.Handshake.None

            SerialPortOne.Open()
            ' tmrRS232_Elapsed reads from the port only while comAcildi is True, so in practice
            ' only the direct mode starts the receive path.
            comAcildi = True
            Thread.Sleep(1500)

            Debug.Write("SYSTEM: Connection opened")

            btnStartSoftware.Enabled = True

            tmrRS232.Enabled = True
            isDeviceConnected = True

            If GaugeAcik = False Then
                sbpComNo.Text = LocRM.GetString("strConnected") + " : " + tempItemDataPort.Name
                sbpStatus.Text = LocRM.GetString("strPortOpened")
            End If

            tmrRecieveData.Enabled = True

            'Using One Com Port
            grpDownload.Enabled = True
        End If

        If SerialPortOne.IsOpen = True Then Log("First COM port : " & tempItemDataPort.Name & " is opened" & vbCrLf)

        Log("Choosed device : DKG-" & chooseDevice & vbCrLf)
    End Sub

    ''' <summary>
    ''' Uses the modem settings but with RTS on. Any exception, such as a missing or busy port, is
    ''' swallowed, so a failed open shows only as a missing "Second COM port" log line.
    ''' </summary>
    Private Sub openGSMPort()
        Try
            SerialPortTwo.PortName = tempGSMDataPort.Name
            SerialPortTwo.BaudRate = 9600
            SerialPortTwo.DtrEnable = True
            SerialPortTwo.RtsEnable = True
            SerialPortTwo.Encoding = System.Text.Encoding.Default
            SerialPortTwo.Parity = IO.Ports.Parity.None
            SerialPortTwo.DataBits = 8
            SerialPortTwo.StopBits = IO.Ports.StopBits.One
            SerialPortTwo.Handshake = IO.Ports.Handshake.None

            SerialPortTwo.Open()
            If SerialPortTwo.IsOpen = True Then Log("Second COM port : " & tempGSMDataPort.Name & "opened" & vbCrLf)
            Thread.Sleep(1500)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The polling timer is stopped before the port closes, so no new tick starts reading from it.
    ''' Setting serverId to 0 ends forwarding to the web server in tmrRS232_Elapsed and lets the
    ''' disconnect loop in frmMain_Closing end at once.
    ''' </summary>
    Private Sub closePort()
        tmrRS232.Enabled = False
        SerialPortOne.Close()
        comAcildi = False
        serverId = 0
        internetComputerIP = ""
        internetComputerName = ""
        lanComputerName = ""
        tmrLogXML.Enabled = False

        If GaugeAcik = False Then
            ' The two-argument WriteMessage adds a list entry through CLBHScroll, while the
            ' status-bar panels show the new state. Both, and the log lines below, are skipped
            ' when GaugeAcik is True.
            WriteMessage(LocRM.GetString("strDisconnected"), True)
            sbpComNo.Text = LocRM.GetString("strDisconnected")
            sbpStatus.Text = LocRM.GetString("strPortClosed")
            Log("First COM port : " + LocRM.GetString("strDisconnected") + vbCrLf)
            Log("First COM port : " + LocRM.GetString("strPortClosed") + vbCrLf)
        End If

        isDeviceConnected = False


        GC.Collect()
    End Sub

    ''' <summary>
    ''' Each tick first moves every byte waiting on SerialPortOne into inbuf, then, if modemAcildi
    ''' is set, may send the fixed request frame. The Static mscMsgCounter keeps its value between
    ''' ticks and gates how often the land-modem request goes out.
    ''' </summary>
    Private Sub tmrRS232_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrRS232.Elapsed
        Static mscMsgCounter As Integer

        Try
            Debug.WriteLine("tmrrs232         " + tmrRS232.Interval.ToString)

            'SERIAL COMMUNICATION
            Dim tms_length As Integer
            Dim data() As Byte
            Dim Index As Integer

            ' Trace: the counter starts at 0, is raised by one at the end of each tick and goes
            ' back to 0 once it passes 6. So it equals 6 on exactly one tick in every seven. An
            ' exception before the increment leaves it unchanged for that tick.
            If mscMsgCounter > 6 Then mscMsgCounter = 0

            If comAcildi Then
                ' Lets pending window messages run while the bytes are drained, here and once per
                ' byte in the loop below.
                Application.DoEvents()
                If SerialPortOne.IsOpen = True Then
                    tms_length = SerialPortOne.BytesToRead
                    ' An upper bound of tms_length gives one spare element; only the first
                    ' tms_length bytes are filled. With nothing waiting, nothing is read (a Read of
                    ' zero bytes would wait for the next byte) and the loop body never runs.
                    ReDim data(tms_length)
                    If tms_length > 0 Then SerialPortOne.Read(data, 0, tms_length)
                    For Index = 0 To (tms_length - 1)
                        Application.DoEvents()
                        receivedByte = data(Index)

                        Log("-" & Hex(receivedByte))

                        ' inbuf is a ring buffer. Each byte is stored at inwpt, and the write
                        ' pointer moves on only while it differs from the reader's inrpt. If it
                        ' has caught up, later bytes overwrite that same slot until the reader
                        ' moves inrpt, and they are not forwarded to the server.
                        inbuf(inwpt) = receivedByte

                        If inwpt <> inrpt Then
                            inwpt = inwpt + 1
                            ' Each forwarded byte is added as its decimal value plus "|"; for
                            ' example, 0x41 becomes "65|". A batch is sent whenever the advanced
                            ' write pointer is a multiple of 416, so the batch size follows the
                            ' pointer position and not the number of bytes since the last send.
                            ' Any remainder waits in data_to_transfer.
                            If serverId <> 0 Then
                                data_to_transfer = data_to_transfer & receivedByte & "|"
                                If inwpt Mod 416 = 0 Then
                                    writeServerData(serverId, data_to_transfer, False)
                                    data_to_transfer = ""
                                End If
                            End If

                            ' The wrap happens when the pointer reaches 8191, so writes use
                            ' indexes 0 through 8190.
                            If inwpt >= BUFSIZ Then
                                inwpt = 0
                            End If
                        End If
                    Next Index
                End If
            End If


            'Eğer taşınabilir lancı seçilmiş ve indirim işlemi başlamış ise her  
            'istek komutunun 7 sn olması sağlandı.
            If modemAcildi Then
                If downloadSta = 2 Then
                    If btnLandMod.Checked And mscMsgCounter = 6 Then
                        Dim commandBuf(8) As Byte
                        Dim dataCmd, dataDest, checksum As Byte
                        Dim i, j, toplam As Integer
                        dataCmd = SOM
                        dataDest = 9
                        checksum = 2

                        sendData(dataCmd)
                        sendData(dataDest)
                        sendData(checksum)
                        ' The running sum covers every sent byte except the checksum itself.
                        toplam = dataCmd + dataDest
                        toplam = CByte(toplam) + CByte(checksum)
                        commandBuf(0) = 129
                        commandBuf(1) = 0
                        commandBuf(2) = 0
                        commandBuf(3) = 0
                        commandBuf(4) = 0
                        commandBuf(5) = 0
                        commandBuf(6) = 0
                        commandBuf(7) = 0
                        commandBuf(8) = 0

                        For i = 0 To 8
                            sendData(commandBuf(i))
                            toplam = toplam + CInt(commandBuf(i))
                        Next

                        ' Keeps only the low byte of the sum through its last two hex digits. For
                        ' example, a sum of 419 is hex 1A3, which gives A3, or 163.
                        If toplam > 255 Then
                            j = CLng(("&H" & Hex(toplam).Substring(Hex(toplam).Length - 2, 2)))
                        Else
                            j = toplam
                        End If

                        sendData(j)
                    End If
                Else
                    If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then

                    Else
                        ' Builds the same frame as the land-modem branch but with no tick gating.
                        Dim commandBuf(8) As Byte
                        Dim dataCmd, dataDest, checksum As Byte
                        Dim i, j, toplam As Integer
                        dataCmd = SOM
                        dataDest = 9
                        checksum = 2

                        sendData(dataCmd)
                        sendData(dataDest)
                        sendData(checksum)
                        toplam = dataCmd + dataDest
                        toplam = CByte(toplam) + CByte(checksum)
                        commandBuf(0) = 129
                        commandBuf(1) = 0
                        commandBuf(2) = 0
                        commandBuf(3) = 0
                        commandBuf(4) = 0
                        commandBuf(5) = 0
                        commandBuf(6) = 0
                        commandBuf(7) = 0
                        commandBuf(8) = 0

                        For i = 0 To 8
                            sendData(commandBuf(i))
                            toplam = toplam + CInt(commandBuf(i))
                        Next

                        If toplam > 255 Then
                            j = CLng(("&H" & Hex(toplam).Substring(Hex(toplam).Length - 2, 2)))
                        Else
                            j = toplam
                        End If

                        sendData(j)
                    End If
                End If
            End If
            mscMsgCounter = mscMsgCounter + 1
        Catch ex As Exception
            If GaugeAcik = False Then
                WriteMessage("Invalid parameter set in tmrRS232_Elapsed(): " + ex.Message, True)
            End If
        End Try

        GC.Collect()
    End Sub

    ''' <summary>
    ''' The file must already exist. The writer stays open until closeLogFile, and every Log call
    ''' writes through it.
    ''' </summary>
    Private Sub openLogFile()
        fsLog = New FileStream(LOG_FILE, FileMode.Open)
        sLog = New StreamWriter(fsLog)
    End Sub

    ''' <summary>
    ''' Log flushes after each entry, so closing the underlying stream loses nothing that was
    ''' written. Any Log call made after this throws because the stream is closed.
    ''' </summary>
    Public Sub closeLogFile()
        fsLog.Close()
    End Sub

    ''' <summary>
    ''' FileMode.Open puts the position at 0, so the seek to the end is what makes each entry append
    ''' instead of overwriting the start of the existing log. The flush after each write gets every
    ''' byte entry to disk at once.
    ''' </summary>
    Public Sub Log(ByVal data As String)
        sLog.BaseStream.Seek(0, SeekOrigin.End)
        sLog.Write(data)
        sLog.Flush()
    End Sub

    ''' <summary>
    ''' Always ends the entry with a line break, whatever lineFeed holds.
    ''' </summary>
    Private Sub Log(ByVal data As String, ByVal lineFeed As Boolean)
        sLog.BaseStream.Seek(0, SeekOrigin.End)
        sLog.WriteLine(data)
        sLog.Flush()
    End Sub

    ''' <summary>
    ''' An exception at any step ends Init early. Later steps, such as creating LocRM, reading the
    ''' registry and starting tmrInternetModem, are then skipped, and the message goes to txtStatus.
    ''' </summary>
    Private Sub init()
        Try
            ' Sets each buffer's upper bound to BUFSIZ and keeps any bytes it already holds.
            ReDim Preserve inbuf(BUFSIZ)
            ReDim Preserve outbuf(BUFSIZ)

            'load all application parameters
            gaugeNames = New Scripting.DictionaryClass
            gaugeVariables = New Scripting.DictionaryClass
            gaugeControls = New Scripting.DictionaryClass
            gaugeValues = New Scripting.DictionaryClass
            gaugeUnits = New Scripting.DictionaryClass
            limitsByName = New Scripting.DictionaryClass
            limitsByNameOnlyPC = New Scripting.DictionaryClass

            'initialize operation parameters of serial communication
            inrpt = 0
            outrpt = 0
            inwpt = 1
            outwpt = 1
            state = 0
            downloadSta = 0

            getProgramParameters()

            'create log file if not exists!
            If File.Exists(LOG_FILE) = False Then
                Dim fs As FileStream = File.Create(LOG_FILE)
                fs.Close()
            Else

                ' Trims the existing log until it is smaller than 4% of maxDataSize. For example,
                ' a maxDataSize of 1,000,000 gives a limit of 40,000 bytes. reduceLogFileSize is
                ' called as many times as needed.
                While True
                    Dim file As New IO.FileInfo(LOG_FILE)
                    If file.Length < (maxDataSize * 0.04) Then
                        Exit While
                    End If

                    reduceLogFileSize()
                End While
            End If


            ' A copy staged in Temp is moved into place when there is no live file yet. If both
            ' exist, the gauge parameters are updated from the live file only when
            ' getNewDatabaseVersion() is greater than swVersion.
            If File.Exists("Temp\J33Y01A.xml") = True And File.Exists("J33Y01A.xml") = False Then
                File.Copy("Temp\J33Y01A.xml", "J33Y01A.xml")
                File.Delete("Temp\J33Y01A.xml")
            ElseIf File.Exists("Temp\J33Y01A.xml") = True And File.Exists("J33Y01A.xml") = True Then
                If (getNewDatabaseVersion() > swVersion) = True Then
                    updateGaugeParameters("J33Y01A.xml")
                End If
            End If

            ' This deletes the Temp copy only in the both-exist case; the move above has already
            ' removed it otherwise.
            If File.Exists("Temp\J33Y01A.xml") = True And File.Exists("J33Y01A.xml") = True Then
                File.Delete("Temp\J33Y01A.xml")
            End If

            'create return messages file if not exists
            If File.Exists("reports/report.txt") = False Then
                Dim fs As FileStream = File.Create("reports/report.txt")
                Dim sw As New StreamWriter(fs)

                sw.WriteLine("data_name|data_value|data_date")

                sw.Close()
                fs.Close()
            End If

            display = False
            'make translation and extrapolation
            LocRM = New Resources.ResourceManager("ZALNOLIA.strResources", GetType(frmMain).Assembly)

            'get controls which is going to be transfer to web
            getGaugeControls()

            'registry keys are in "HKEY_LOCAL_MACHINE\SOFTWARE\NORBETEC\DKG307"
            'In here we try to read "s_con,s_upd,s_ver" value's of the dkg-307 reg.
            Dim regKeyRead As RegistryKey
            Dim htmlUpdateControl As Boolean
            ' OpenSubKey returns Nothing when the key is missing, and the next GetValue then
            ' throws. The Catch returns early, so grpModem and tmrInternetModem are left as they
            ' were. The key is only read, so it is opened read-only.
            regKeyRead = Registry.LocalMachine.OpenSubKey("SOFTWARE\NORBETEC\DKG307")
            'First value name is "s_con" and current value is assigned to htmlUpdateControl 
            htmlUpdateControl = regKeyRead.GetValue("s_con", 0)
            'Second value name is "s_upd" and current value is assigned to lastupdate 
            lastUpDate = regKeyRead.GetValue("s_upd", 0)
            'Third value name is "s_ver" and current value is assigned to swVersion2 
            swVersion2 = regKeyRead.GetValue("s_ver", 0)
            'regKeyRead is closed
            regKeyRead.Close()


            'We replace the "." in variable "swVersion" with a comma
            'and compare it with the version read from the registry
            If CDbl(Replace(swVersion, ".", ",")) < CDbl(swVersion2) Then

            End If


            ' The update check runs only when internetUpdate is set.
            If internetUpdate = True Then
                checkForUpdates()
            End If

            'if networkEnable is checked it will be true
            If networkEnable Then
                grpModem.Enabled = True
            Else
                grpModem.Enabled = False
            End If

            ' Runs whether or not networking is enabled; it is reached only if every earlier step
            ' succeeded.
            tmrInternetModem.Enabled = True
            tmrInternetModem.Start()
        Catch ex As Exception
            If GaugeAcik = False Then
                Me.txtStatus.Text = "Invalid parameter set in Init(): " + ex.Message
            End If
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the whole status text and does nothing when GaugeAcik is True.
    ''' </summary>
    Private Sub WriteMessage(ByVal message As String)
        If GaugeAcik = False Then
            Me.txtStatus.Text = message
        End If
    End Sub

    ''' <summary>
    ''' Adds the message as a list entry through a new CLBHScroll bound to txtStatus, whatever
    ''' GaugeAcik or linefeed hold.
    ''' </summary>
    Private Sub WriteMessage(ByVal message As String, ByVal linefeed As Boolean)
        Dim lbs As CLBHScroll = New CLBHScroll
        lbs.Init(Me.txtStatus)
        lbs.AddItem(message)
    End Sub

    ''' <summary>
    ''' Writes one byte as a one-element array and logs it as "+" and hex before the write, so a
    ''' byte shows in the log even if the write then fails. The exception is swallowed, so the rest
    ''' of a frame is still tried byte by byte.
    ''' </summary>
    Public Sub sendData(ByVal data As Byte)
        Try
            Dim Temp1() As Byte
            ReDim Temp1(0)
            Temp1(0) = data


            Log("+" & Hex(Temp1(0)))

            SerialPortOne.Write(Temp1, 0, Temp1.Length)
        Catch ex As Exception
            If GaugeAcik = False Then
                Me.txtStatus.Text = "Invalid parameter set in Init(): " + ex.Message
            End If
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Every frame is SOM, the command 9, a subcommand (2 for read, 3 for write), the nine bytes
    ''' obuf(0) to obuf(8) and a checksum. The checksum is the low byte of the sum of all those
    ''' bytes. obuf(0) is set here only for partNo 129, so in other cases it carries whatever the
    ''' caller stored.
    ''' </summary>
    Public Sub SendMessage(ByVal messageType As messageTypes, Optional ByVal flashStringCommand As String = "Ornek")
        Try
            Dim data, checksum As Byte
            Dim i, toplam As Integer
            Dim dataCmd As Byte

            Select Case messageType
                Case messageTypes.message_307_memory_read
                    dataCmd = 9
                    data = 2
                    toplam = CByte(dataCmd + SOM) + data
                    If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                        ' partNo picks an 8-byte block. For example, partNo 3 copies eeprom bytes
                        ' 24 to 31 into obuf(1) to obuf(8).
                        For i = 1 To 8
                            obuf(i) = eepromBuf527(8 * partNo + i - 1)
                        Next
                    Else
                        For i = 1 To 8
                            obuf(i) = eepromBuf(8 * partNo + i - 1)
                        Next
                    End If

                    sendData(SOM)       'output START pattern

                    sendData(dataCmd)   'DATA CMD     = 9

                    sendData(data)     'DATA CHECKSUM
                    For i = 0 To 8
                        sendData(obuf(i))
                        toplam = toplam + obuf(i)
                    Next
                    If toplam > 255 Then
                        checksum = CLng("&H" + Hex(toplam).Substring(Hex(toplam).Length - 2, 2))
                    Else
                        checksum = toplam
                    End If
                    sendData(checksum)      '8 Byte data CheckSum
                    If GaugeAcik = False Then
                        Me.sbpStatus.Text = LocRM.GetString("strAskData")
                    End If
                Case messageTypes.message_307_memory_write
                    dataCmd = 9
                    data = 3
                    toplam = CByte(dataCmd + SOM) + data
                    ' Blocks below 128 are eeprom data, block 128 carries the system clock and
                    ' block 129 is a control command. Any higher partNo leaves obuf as it was
                    ' before sending.
                    If partNo < 128 Then
                        If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                            For i = 1 To 8
                                obuf(i) = eepromBuf527(8 * partNo + i - 1)
                            Next
                        Else
                            For i = 1 To 8
                                obuf(i) = eepromBuf(8 * partNo + i - 1)
                            Next
                        End If
                    Else
                        If partNo = 128 Then
                            obuf(1) = systemRTC.Year
                            obuf(2) = systemRTC.Month
                            obuf(3) = systemRTC.Day
                            ' DayOfWeek is lowered by one, with Sunday (0) kept at 0.
                            If systemRTC.DayOfWeek <> 0 Then
                                obuf(4) = systemRTC.DayOfWeek - 1
                            Else
                                obuf(4) = 0
                            End If
                            obuf(5) = systemRTC.Hour
                            obuf(6) = systemRTC.Minute
                            obuf(7) = systemRTC.Second
                            obuf(8) = 0
                        ElseIf partNo = 129 Then
                            obuf(0) = partNo
                            '/Bulk Yazma İşlemi Eklendi Begin
                            If chooseDevice = "307" Or chooseDevice = "317" Or chooseDevice = "207" Or chooseDevice = "307m" Then
                                If flashStringCommand = "flashAuto" Then
                                    obuf(1) = 16
                                End If
                                If flashStringCommand = "flashOff" Then
                                    obuf(1) = 32
                                End If
                                If flashStringCommand = "flashTest" Then
                                    obuf(1) = 64
                                End If
                                If flashStringCommand = "flashLoadTest" Then
                                    obuf(1) = 128
                                End If
                            ElseIf chooseDevice = "507" Then
                                If flashStringCommand = "flashAuto" Then
                                    obuf(1) = 128
                                End If
                                If flashStringCommand = "flashOff" Then
                                    obuf(1) = 64
                                End If
                                If flashStringCommand = "flashTest" Then
                                    obuf(1) = 32
                                End If
                                If flashStringCommand = "flashLoadTest" Then
                                    obuf(1) = 16
                                End If
                            ElseIf chooseDevice = "517" Then
                                If flashStringCommand = "flashAuto" Then
                                    obuf(1) = 16
                                End If
                                If flashStringCommand = "flashOff" Then
                                    obuf(1) = 32
                                End If
                                If flashStringCommand = "flashTest" Then
                                    obuf(1) = 64
                                End If
                                If flashStringCommand = "flashLoadTest" Then
                                    obuf(1) = 128
                                End If
                            ElseIf chooseDevice = "527" Or chooseDevice = "537" Then
                                If flashStringCommand = "flashAuto" Then
                                    obuf(1) = 16
                                End If
                                If flashStringCommand = "flashOff" Then
                                    obuf(1) = 32
                                End If
                                If flashStringCommand = "flashTest" Then
                                    obuf(1) = 64
                                End If
                                If flashStringCommand = "flashLoadTest" Then
                                    obuf(1) = 128
                                End If
                            ElseIf chooseDevice = "217" Then
                                If flashStringCommand = "flashAuto" Then
                                    obuf(1) = 16
                                End If
                                If flashStringCommand = "flashOff" Then
                                    obuf(1) = 64
                                End If
                                If flashStringCommand = "flashTest" Then
                                    obuf(1) = 32
                                End If
                                If flashStringCommand = "flashLoadTest" Then
                                    obuf(1) = 128
                                End If
                            ElseIf chooseDevice = "547" Then
                                If flashStringCommand = "flashAuto" Then
                                    obuf(1) = 16
                                End If
                                If flashStringCommand = "flashOff" Then
                                    obuf(1) = 32
                                End If
                                If flashStringCommand = "flashTest" Then
                                    obuf(1) = 64
                                End If
                                If flashStringCommand = "flashLoadTest" Then
                                    obuf(1) = 128
                                End If
                            End If


                            '# İstenen Cevabı veriyor! sadece bu início bulk kodu ekleninde.
                            If flashStringCommand = "Bulk" Then
                                data = 2
                                toplam = CByte(dataCmd + SOM) + data
                                obuf(0) = 129
                                obuf(1) = 0
                            End If
                            '# İstenen Cevabı veriyor! sadece bu fin bulk kodu ekleninde.

                            'Bulk Yazma İşlemi Eklendi End                

                            obuf(2) = 0
                            obuf(3) = 0
                            obuf(4) = 0
                            obuf(5) = 0
                            obuf(6) = 0
                            obuf(7) = 0
                            obuf(8) = 0
                        End If
                    End If

                    sendData(SOM)       'output START pattern
                    sendData(dataCmd)  'DATA CMD     = 9
                    sendData(data)     'DATA CHECKSUM
                    For i = 0 To 8
                        sendData(obuf(i))
                        toplam = toplam + obuf(i)
                    Next
                    ' Same low-byte step as in tmrRS232_Elapsed; for example, a sum of 300 is hex
                    ' 12C and gives 2C, or 44.
                    If toplam > 255 Then
                        checksum = CLng("&H" + Hex(toplam).Substring(Hex(toplam).Length - 2, 2))
                    Else
                        checksum = toplam
                    End If
                    sendData(checksum)      'Partial Data CheckSum
                    If GaugeAcik = False Then
                        Me.sbpStatus.Text = LocRM.GetString("strAskData")
                    End If
            End Select

        Catch ex As Exception
            If GaugeAcik = False Then
                Me.txtStatus.Text = "Invalid parameter set in SendMessage(): " + ex.Message
            End If
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Returns milliseconds since local midnight. For example, 01:02:03.004 gives 3,723,004. The
    ''' value wraps to 0 at midnight, so a difference taken across midnight is negative.
    ''' </summary>
    Public Function instantTmr() As Long
        Dim t As Date = Now
        Return t.Millisecond + t.Second * 1000 + t.Minute * 60000 + t.Hour * 3600000
    End Function

    ''' <summary>
    ''' Divides by 2 to the power iBitCount and cuts the fraction with Fix, so it rounds toward
    ''' zero. For example, SHR(200, 4) = Fix(12.5) = 12 and SHR(-200, 4) = -12. If the arithmetic
    ''' fails, the value is returned unchanged.
    ''' </summary>
    Public Function SHR(ByVal lValue As Long, ByVal iBitCount As Integer) As Long
        Dim iBit As Integer
        Dim eBitCount As Integer
        ' The count is negated, so this is always a right shift.
        eBitCount = -iBitCount

        On Error GoTo LabelErr

        SHR = Fix(lValue * (2 ^ eBitCount))
        Exit Function

LabelErr:
        SHR = lValue
    End Function

    ''' <summary>
    ''' Worked example: with panels 0 and 1 at widths 100 and 150 and panelIndex 2, iX is 250 and
    ''' iPanelWidth is 2. The control then goes to (252, 2) with width Panels(2).Width - 2 and
    ''' height sbar.Height - 2.
    ''' </summary>
    Public Sub AddControlToStatusBar(ByVal sbar As StatusBar, ByVal panelIndex As Integer, ByVal childCtl As Control)
        Dim iX, iPanelWidth, i As Integer
        '|| 
        '|| First, add the control to the Controls collection of 
        '|| the StatusBar object.
        '|| 
        sbar.Controls.Add(childCtl)
        '|| 
        '|| Now I will need to get the position of the StatusBar 
        '|| panel so I can then set the control's Left and Top.
        '|| 

        '|| We add up the widths of any previous panels
        iX = 0
        iPanelWidth = 0
        If panelIndex > 0 Then
            For i = 0 To panelIndex - 1
                iX = iX + sbar.Panels(i).Width
                iPanelWidth = iPanelWidth + 1
            Next i
        End If
        '|| 
        '|| Set the location of the control within the statusbar panel.
        '|| (using iPanelWidth to account for panel "borders, too)
        '|| 
        childCtl.Location = New Point(iX + iPanelWidth, 2)
        '|| 
        '|| Now we can set the control's width and height. I used the 
        '|| "- 2" construct so the control will be about two pixels 
        '|| from the bottom of the status panel.
        '|| 
        childCtl.Size = New Size(sbar.Panels(panelIndex).Width - iPanelWidth, sbar.Height - 2)
    End Sub

    ''' <summary>
    ''' Turns each nibble into an ASCII hex digit code: 0 to 9 map to 48 to 57, and 10 to 15 get 7
    ''' more to reach 65 to 70. For example, B = &amp;HAF gives 65 for the high nibble and 70 for
    ''' the low nibble.
    ''' </summary>
    Private Sub writeHex(ByVal B As Byte)
        Dim lByte As Byte

        lByte = SHR(B, 4) + &H30
        If (lByte > 57) Then
            lByte = lByte + &H7
        End If

        lByte = (B And &HF&) + &H30
        If (lByte > 57) Then
            lByte = lByte + &H7
        End If
    End Sub

#End Region

#Region " Code Definitions "
    'Declarations
    ''' <summary>
    ''' inbuf and outbuf use this as their upper bound, so each holds 8192 bytes.
    ''' </summary>
    Private Const BUFSIZ As Integer = 8191
    ''' <summary>
    ''' A relative path, so the log sits in the process's current working directory.
    ''' </summary>
    Private Const LOG_FILE As String = "J89W01.LOG"

    'try to define inrpt,inwpt,outbuf,inbuf,outrpt,outwpt

    'try to define partNo,state and obuf

    'While using a stream wirter "sLog" instance is made following the "fsLog" 

#End Region

End Class
