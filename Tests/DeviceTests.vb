''' <summary>
''' Issue 4: the local connection over the serial line, with the test playing the controller on the
''' far end: measurements, the automatic counter downloads and the clock adjustment.
''' </summary>
Public Class DeviceTests

    Private Shared Function Bcd(ByVal value As Integer) As Byte
        Return CByte((value \ 10) * 16 + value Mod 10)
    End Function

    ''' <summary>A 527's measurement payload as frmMain.Device.vb lays it out.</summary>
    Private Shared Function Measurements(ByVal clock As Date, ByVal batteryTenths As Integer, ByVal alarm1 As Byte) As Byte()
        Dim payload(105) As Byte
        payload(0) = 230                            ' networkVoltagePhaseR, 1 V
        payload(70) = CByte(batteryTenths Mod 256)  ' batteryVoltage, 0.1 V
        payload(71) = CByte(batteryTenths \ 256)
        payload(86) = alarm1
        Dim fields As Integer() = {clock.Year Mod 100, clock.Month, clock.Day, clock.DayOfWeek, clock.Hour, clock.Minute, clock.Second}
        For i As Integer = 0 To 6
            payload(99 + i) = Bcd(fields(i))
        Next
        Return payload
    End Function

    <Fact>
    Public Sub ConnectedTheMeasurementsArriveInTheVariables()
        Using link As New SerialLink(41)
            Dim form As frmMain = link.ConnectLocally("527")
            Try
                Assert.True(form.SerialPortOne.IsOpen)
                Assert.EndsWith(": " & link.PortName, form.sbpComNo.Text)
                batteryVoltage = 0
                link.SendFrame(1, Measurements(Now, 127, 1))
                Assert.True(SerialLink.WaitFor(Function() batteryVoltage = 12.7))
                Assert.Equal(230, networkVoltagePhaseR)
                Assert.NotEqual("", alarmString)
                Assert.Equal(12.7, gaugeValues("AV"))

                ' A frame of another length is not a 527's measurement frame.
                link.SendFrame(1, Measurements(Now, 99, 0).Take(50).ToArray())
                link.SendFrame(1, Measurements(Now, 128, 0))
                Assert.True(SerialLink.WaitFor(Function() batteryVoltage = 12.8))
                Assert.Equal("", alarmString)
                ' WARNING2 bits 3 and 5: a start failure and an overload.
                Dim warning As Byte() = Measurements(Now, 129, 0)
                warning(91) = 40
                link.SendFrame(1, warning)
                Assert.True(SerialLink.WaitFor(Function() batteryVoltage = 12.9))
                Assert.Equal(" WARNING: FAIL TO START, WARNING: OVERLOAD,", alarmString)

                ' Disconnect in Local mode ends the program: the main window closes.
                form.btnDisconnect.PerformClick()
                Assert.True(form.IsDisposed)
            Finally
                If Not form.IsDisposed Then SerialLink.CloseLocally(form)
            End Try
        End Using
        Dim log As String = File.ReadAllText("J89W01.LOG")
        Assert.Contains("-AA", log)
    End Sub

    ''' <summary>
    ''' Answers the program's requests as the controller does, its image byte n holding n Mod 256,
    ''' until a request matches wanted; returns that request.
    ''' </summary>
    Private Shared Function Serve(ByVal link As SerialLink, ByVal wanted As Func(Of Byte(), Boolean)) As Byte()
        Do
            Dim frame As Byte() = link.ReadFrame()
            If frame Is Nothing Then Return Nothing
            If frame(2) = 2 Then
                link.SendFrame(2, {frame(3)}.Concat(Enumerable.Range(frame(3) * 8, 8).Select(Function(v) CByte(v Mod 256))).ToArray())
            Else
                link.SendFrame(3, {frame(3)})
            End If
            If wanted(frame) Then Return frame
        Loop
    End Function

    <Fact>
    Public Sub AWrongDeviceClockIsSetAndTheCountersAreRead()
        Using link As New SerialLink(42)
            Dim form As frmMain = link.ConnectLocally("527")
            Try
                autoAdjust = True
                link.SendFrame(1, Measurements(Now.AddHours(-2), 126, 0))
                Assert.True(SerialLink.WaitFor(Function() batteryVoltage = 12.6))

                ' Tick 20 of the receive timer reads the counters, parts 3 to 6.
                TEMP_HOURS_RUN = -1
                SetTick(form, 19)
                Assert.NotNull(Serve(link, Function(f) f(3) = 6))
                Assert.True(SerialLink.WaitFor(Function() form.downloadSta = 0))
                Assert.True(TEMP_HOURS_RUN > 0)

                ' Tick 300 checks the clock and sets the device's.
                SetTick(form, 299)
                Dim frame As Byte() = Serve(link, Function(f) f(3) = 128)
                Assert.Equal({170, 9, 3, 128}, frame.Take(4).ToArray())
                Assert.Equal(Bcd(Now.Hour), frame(8))
                Assert.Equal(CByte(frame.Take(frame.Length - 1).Sum(Function(b) CInt(b)) Mod 256), frame.Last())

                ' Tick 750 reads the service counters, parts 30 and 31.
                Assert.True(SerialLink.WaitFor(Function() form.downloadSta = 0))
                SetTick(form, 749)
                Assert.NotNull(Serve(link, Function(f) f(3) = 31))
                Assert.True(SerialLink.WaitFor(Function() form.downloadSta = 0))
                Assert.Equal(245, TEMP_SERV_HOURS)
                Assert.Equal(248, TEMP_MAX_RUNTIM)
            Finally
                autoAdjust = False
                SerialLink.CloseLocally(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheStatusPanelsButtonSetsTheRunMode()
        Using link As New SerialLink(48)
            Dim form As frmMain = link.ConnectLocally("527")
            Dim gauges As New frmShowGauges
            Try
                gauges.Show()
                CType(CType(GetControl(gauges, "Status"), evveZa.ctl705Status).ShockwaveFlash1.Controls("flashTest"), Button).PerformClick()
                Dim frame As Byte() = Nothing
                Assert.True(SerialLink.WaitFor(Function()
                                                   frame = link.ReadFrame(1)
                                                   Return frame IsNot Nothing AndAlso frame(2) = 3 AndAlso frame(3) = 129
                                               End Function))
                Assert.Equal(64, frame(4))
            Finally
                gauges.Close()
                SerialLink.CloseLocally(form)
            End Try
        End Using
    End Sub

    Private Shared Sub SetTick(ByVal form As frmMain, ByVal tick As Integer)
        GetType(frmMain).GetField("a", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(form, tick)
    End Sub
End Class
