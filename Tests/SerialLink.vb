''' <summary>
''' A serial link for the tests: a socat pseudo-terminal pair whose one end is linked as a COM port
''' in the program's folder, where the program opens it, while the test plays the controller or
''' modem on the other end.
''' </summary>
Public Class SerialLink
    Implements IDisposable

    Public ReadOnly PortName As String
    Private ReadOnly socat As Process
    Private ReadOnly device As FileStream
    Private ReadOnly received As New List(Of Byte)
    Private ReadOnly reader As Threading.Thread

    Private ReadOnly peer As Process

    ''' <summary>A link whose far end is the modem stand-in stubs/modem.py, started with these options.</summary>
    Public Sub New(ByVal number As Integer, ByVal modemOptions As String)
        Me.New(number, False)
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        ' What it prints goes to modem<number>.log, so a run can be read.
        peer = Process.Start(New ProcessStartInfo("sh", String.Format("-c 'exec python3 -u ""{0}"" --port ""{1}"" {2} > modem{3}.log 2>&1'",
            Path.GetFullPath(Path.Combine(here, "../../../../stubs/modem.py")), Path.Combine(here, "DEV" & number), modemOptions, number)) With
            {.UseShellExecute = False, .WorkingDirectory = here})
    End Sub

    ''' <summary>Makes the modem stand-in ring with an incoming call.</summary>
    Public Sub Ring()
        Process.Start("kill", "-USR1 " & peer.Id).WaitForExit()
    End Sub

    Public Sub New(ByVal number As Integer)
        Me.New(number, True)
    End Sub

    Private Sub New(ByVal number As Integer, ByVal openFarEnd As Boolean)
        PortName = "COM" & number
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        Dim far As String = Path.Combine(here, "DEV" & number)
        File.Delete(Path.Combine(here, PortName))
        File.Delete(far)
        socat = Process.Start(New ProcessStartInfo("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", Path.Combine(here, PortName), far)) With
            {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Threading.Thread.Sleep(500)
        If Not openFarEnd Then Return
        Try
            device = New FileStream(far, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Catch
            Dispose()
            Throw
        End Try
        reader = New Threading.Thread(Sub()
                                          Dim buffer(255) As Byte
                                          Try
                                              Do
                                                  Dim count As Integer = device.Read(buffer, 0, buffer.Length)
                                                  If count <= 0 Then Exit Do
                                                  SyncLock received
                                                      received.AddRange(buffer.Take(count))
                                                  End SyncLock
                                              Loop
                                          Catch ex As Exception
                                          End Try
                                      End Sub) With {.IsBackground = True}
        reader.Start()
    End Sub

    ''' <summary>Lets the window's timers run until condition holds or seconds pass.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Connects the main window to this link in Local mode, as Local and Connect do.</summary>
    Public Function ConnectLocally(ByVal model As String) As frmMain
        Return Connect(model, False)
    End Function

    ''' <summary>Connects the main window to the modem on this link, as GSM modem and Connect do.</summary>
    Public Function ConnectByModem(ByVal model As String) As frmMain
        Return Connect(model, True)
    End Function

    Private Function Connect(ByVal model As String, ByVal byModem As Boolean) As frmMain
        Dim form As frmMain = MainWindow()
        form.downloadSta = 0 ' no transfer left over from an earlier call, as at a start
        chooseDevice = model
        If byModem Then form.btnModem.Checked = True Else form.btnLocal.Checked = True
        form.btnConnect.Enabled = True
        tempItemDataPort = New Mylist(PortName, 0)
        form.btnConnect.PerformClick()
        Return form
    End Function

    ''' <summary>Hangs the modem up with Disconnect, closes the port and goes back to Local.</summary>
    Public Shared Sub HangUp(ByVal form As frmMain)
        form.btnDisconnect.Enabled = True
        form.btnDisconnect.PerformClick()
        CloseLocally(form)
        form.btnLocal.Checked = True
    End Sub

    ''' <summary>Closes the port as Disconnect does (closeConnection), without the exit that follows it in Local mode.</summary>
    Public Shared Sub CloseLocally(ByVal form As frmMain)
        CallPrivate(form, "closeConnection")
        ' The program would exit here and start again with the modem group as Init leaves it.
        form.grpModem.Enabled = networkEnable
    End Sub

    ''' <summary>Takes the next complete frame (AA LEN CODE payload CS) received, or Nothing.</summary>
    Private Function TakeFrame() As Byte()
        SyncLock received
            Dim start As Integer = received.IndexOf(170)
            If start < 0 Then received.Clear() Else received.RemoveRange(0, start)
            If received.Count < 2 OrElse received.Count < received(1) + 4 Then Return Nothing
            Dim frame As Byte() = received.Take(received(1) + 4).ToArray()
            received.RemoveRange(0, frame.Length)
            Return frame
        End SyncLock
    End Function

    ''' <summary>The next request frame the program sent, or Nothing.</summary>
    Public Function ReadFrame(Optional ByVal seconds As Integer = 10) As Byte()
        Dim frame As Byte() = Nothing
        WaitFor(Function()
                    frame = TakeFrame()
                    Return frame IsNot Nothing
                End Function, seconds)
        Return frame
    End Function

    ''' <summary>
    ''' Plays the controller on a thread of its own while the window waits on a transfer: a read of
    ''' part P is answered with image bytes 8P to 8P+7, a write is stored into the image.
    ''' </summary>
    Public Sub ServeImage(ByVal image As Byte())
        Dim server As New Threading.Thread(Sub()
                                               Try
                                               Do While device.CanRead
                                                   Dim frame As Byte() = TakeFrame()
                                                   If frame Is Nothing Then
                                                       Threading.Thread.Sleep(10)
                                                   ElseIf frame(3) * 8 + 8 > image.Length Then
                                                       SendFrame(3, {frame(3)})
                                                   ElseIf frame(2) = 2 Then
                                                       SendFrame(2, {frame(3)}.Concat(image.Skip(frame(3) * 8).Take(8)).ToArray())
                                                   Else
                                                       Array.Copy(frame, 4, image, frame(3) * 8, 8)
                                                       SendFrame(3, {frame(3)})
                                                   End If
                                               Loop
                                               Catch ' the link was closed
                                               End Try
                                           End Sub) With {.IsBackground = True}
        server.Start()
    End Sub

    ''' <summary>The text the program sent since the last call.</summary>
    Public Function ReadText() As String
        SyncLock received
            Dim text As String = System.Text.Encoding.ASCII.GetString(received.ToArray())
            received.Clear()
            Return text
        End SyncLock
    End Function

    ''' <summary>Sends a frame as the controller does: AA, LEN, CODE, payload, sum of them all.</summary>
    Public Sub SendFrame(ByVal code As Byte, ByVal payload As Byte())
        Dim frame As New List(Of Byte) From {170, CByte(payload.Length), code}
        frame.AddRange(payload)
        frame.Add(CByte(frame.Sum(Function(b) CInt(b)) Mod 256))
        Send(frame.ToArray())
    End Sub

    Public Sub Send(ByVal data As Byte())
        device.Write(data, 0, data.Length)
        device.Flush()
    End Sub

    Public Sub Send(ByVal text As String)
        Send(System.Text.Encoding.ASCII.GetBytes(text))
    End Sub

    ''' <summary>Ends socat with a plain kill, so it removes its links.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If peer IsNot Nothing Then
            Process.Start("kill", peer.Id.ToString()).WaitForExit()
            peer.WaitForExit()
        End If
        Process.Start("kill", socat.Id.ToString()).WaitForExit()
        socat.WaitForExit()
        If device IsNot Nothing Then device.Dispose()
    End Sub
End Class
