''' <summary>Issue 6: gauge selection, the live gauge window, positioning and gauge settings.</summary>
Public Class GaugeTests

    ''' <summary>
    ''' Casts what getGauge1 finds under a name on the given form to the gauge control, so a test
    ''' can read its settings through getVar; CType throws if the object is of another type.
    ''' </summary>
    Private Shared Function Gauge(ByVal form As Form, ByVal name As String) As AxdtkmGauge.GaugeControl
        Return CType(getGauge1(form, name), AxdtkmGauge.GaugeControl)
    End Function

    ''' <summary>
    ''' Unchecking GF and pressing OK must persist: a new selection window shows GF unchecked and AV
    ''' still checked, and a new live window builds no GF control but still builds AV.
    ''' </summary>
    <Fact>
    Public Sub SelectionIsStoredAndReadBack()
        Using New KeptFiles(ggsFile)
            MainWindow()
            Dim selectWin As New frmGaugeSelect
            selectWin.Show()
            Dim box = CType(selectWin.Controls.Find("chkGF", True)(0), CheckBox)
            Assert.True(box.Checked)
            box.Checked = False
            CType(selectWin.Controls.Find("cmdOK", True)(0), Button).PerformClick()

            Dim again As New frmGaugeSelect
            again.Show()
            Assert.False(CType(again.Controls.Find("chkGF", True)(0), CheckBox).Checked)
            Assert.True(CType(again.Controls.Find("chkAV", True)(0), CheckBox).Checked)
            again.Close()
            Dim live As New frmShowGauges
            Assert.Null(GetControl(live, "GF"))
            Assert.NotNull(GetControl(live, "AV"))
            live.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' The bytes are raw values: 126 in byte 70 must show as 12.6, in tenths of a volt, and 82 in
    ''' byte 66 as 82, once the 307 measurement message is handled and Start opens the gauge window.
    ''' </summary>
    <Fact>
    Public Sub StartShowsTheDecodedMeasurementsInTheGauges()
        Dim form As frmMain = MainWindow()
        chooseDevice = "527"
        ' Zeroing the whole buffer first keeps values left by earlier tests out of the decoded
        ' fields.
        Array.Clear(form.mesbuf, 0, form.mesbuf.Length)
        form.mesbuf(70) = 126 ' batteryVoltage, 0.1 V
        form.mesbuf(66) = 82  ' waterTemperature, 1 degree
        form.handleMessage(frmMain.messageTypes.message_307_read_measurement_values)

        Dim start = CType(form.Controls.Find("btnStartSoftware", True)(0), Button)
        start.Enabled = True ' as a connection leaves it
        start.PerformClick()
        Try
            Assert.True(GaugeAcik)
            Assert.True(isGaugeFromOpen)
            Assert.Equal("12.6", Gauge(gaugeForm, "AV").getVar("value"))
            Assert.Equal("82", Gauge(gaugeForm, "WT").getVar("value"))
        Finally
            gaugeForm.Close()
        End Try
        ' Closing the gauge window must clear both open flags again.
        Assert.False(isGaugeFromOpen)
        Assert.False(GaugeAcik)
    End Sub

    <Fact>
    Public Sub ADraggedGaugeStaysWhereItWasPut()
        Using New KeptFiles(ggsFile)
            MainWindow()
            ' The flag is cleared right after construction, so only this window is built in design
            ' mode; the live window built later must place OP where the drag left it.
            showGaugesInDesignMode = True
            Dim design As New frmShowGauges
            showGaugesInDesignMode = False
            design.Show()
            GetControl(design, "OP").Location = New Point(123, 345)
            design.Close()

            Dim live As New frmShowGauges
            Assert.Equal(New Point(123, 345), GetControl(live, "OP").Location)
            live.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub AChangedUnitAndScaleReachTheLiveWindow()
        Using New KeptFiles(ggsFile)
            MainWindow()
            Dim settings As New frmGaugeSettings
            settings.Show()
            Dim grid = CType(settings.Controls.Find("grdGauges", True)(0), DataGridView)
            Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("name").Value) = "AV")
            row.Cells("unit").Value = "VDC"
            row.Cells("max").Value = "40"
            CType(settings.Controls.Find("cmdSave", True)(0), Button).PerformClick()
            ' Saving updates gaugeUnits at once, but the live window gets the new unit and max
            ' only through updateGaugeValues; getVar returns them as text.
            Assert.Equal("VDC", gaugeUnits("AV"))

            Dim live As New frmShowGauges
            live.Show()
            mainForm.updateGaugeValues(live)
            Assert.Equal("VDC", Gauge(live, "AV").getVar("unit"))
            Assert.Equal("40", Gauge(live, "AV").getVar("max"))
            live.Close()
        End Using
    End Sub
End Class
