Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private WithEvents tmrGaugeValues As New System.Windows.Forms.Timer
    Private liveGaugeForm As Form

    ''' <summary>
    ''' Fills the gauge dictionaries from the gauge entries of J33Y01A.xml, each keyed by the
    ''' entry's name: gaugeNames holds its check box in frmGaugeSelect, gaugeControls its kind and
    ''' gaugeUnits its unit. gaugeVariables holds, for the gauges alone (not the date, clock and
    ''' status displays), the module variable shown, whose value the measurement decoder copies
    ''' into gaugeValues under the same name.
    ''' </summary>
    Public Sub getGaugeControls()
        Dim ds As New DataSet
        Try
            ds.ReadXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
            For Each row As DataRow In ds.Tables("gauge").Rows
                gaugeNames(row("name")) = row("checkbox")
                If CStr(row("kind")).StartsWith("AxdtkmGauge") Then gaugeVariables(row("name")) = row("variable")
                gaugeControls(row("name")) = row("kind")
                gaugeUnits(row("name")) = row("unit")
            Next
        Catch ex As Exception
            If Not GaugeAcik Then txtStatus.Text = "Invalid parameter set in getGaugeControls: " & ex.Message
        End Try
        ds.Clear()
    End Sub

    ''' <summary>
    ''' Shows gaugeValues and gaugeUnits in the gauges of frm, and repeats it every second until frm
    ''' is closed.
    ''' </summary>
    Public Sub updateGaugeValues(ByVal frm As Form)
        Dim gaugeName As Object
        Dim gauge As Object
        For Each gaugeName In gaugeVariables.Keys
            gauge = getGauge1(frm, gaugeName)
            If Not TypeOf gauge Is String Then
                gauge.setVar("unit", gaugeUnits(gaugeName), 0)
                gauge.setVar("value", CStr(Math.Round(CDbl(gaugeValues(gaugeName)), 2)), 0)
            End If
        Next
        liveGaugeForm = frm
        tmrGaugeValues.Interval = 1000
        tmrGaugeValues.Enabled = True
    End Sub

    Private Sub tmrGaugeValues_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrGaugeValues.Tick
        If liveGaugeForm.IsDisposed Then
            tmrGaugeValues.Enabled = False
        Else
            updateGaugeValues(liveGaugeForm)
        End If
    End Sub

End Class
