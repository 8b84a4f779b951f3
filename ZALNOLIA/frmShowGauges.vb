''' <summary>
''' Builds a panel from the gauge rows of the XML file that ggsFile names in the startup folder:
''' each row whose selected column is "True" becomes a control of its kind, named and placed from
''' the row, and rows of unlisted kinds become the date display (variable "date") or the clock
''' display. A timer started on Load writes the time into these as ddMMyy and HHmmss numbers, and
''' status-panel commands go to updateStatus. In design mode every gauge and its child controls drag
''' the whole gauge, and closing saves each control's position into its row by name.
''' </summary>
Public Class frmShowGauges
    ''' <summary>
    ''' Taken from showGaugesInDesignMode while the form is created; the caller resets that flag
    ''' right after showing the form.
    ''' </summary>
    Private inDesignMode As Boolean
    Private dateDisplay As ralvaFen.ctlDigitalDate
    Private clockDisplay As ralvaFen.ctlDigitalDate
    Private dragGauge As Control
    Private dragStart As Point

    ''' <summary>
    ''' Places the selected gauge entries of J33Y01A.xml directly on the form, each a control of
    ''' its kind named after its entry, at the entry's position.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        inDesignMode = showGaugesInDesignMode

        Dim ds As New DataSet
        Dim gauge As Object
        ds.ReadXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
        For Each row As DataRow In ds.Tables("gauge").Rows
            If row("selected") = "True" Then
                Select Case CStr(row("kind"))
                    Case "AxdtkmGauge1"
                        gauge = New AxdtkmGauge1.AxctlGauge
                    Case "AxdtkmGauge2"
                        gauge = New AxdtkmGauge2.AxctlGauge
                    Case "AxdtkmGauge3"
                        gauge = New AxdtkmGauge3.AxctlGauge
                    Case "ctl705Status"
                        gauge = New evveZa.ctl705Status
                        gauge.Size = New Size(216, 110)
                        AddHandler CType(gauge, evveZa.ctl705Status).FSCommand, AddressOf status_FSCommand
                    Case Else
                        gauge = New ralvaFen.ctlDigitalDate
                        If row("variable") = "date" Then dateDisplay = gauge Else clockDisplay = gauge
                End Select
                gauge.Name = row("name")
                gauge.Location = New Point(row("x"), row("y"))
                Controls.Add(gauge)
                If Not TypeOf gauge Is ralvaFen.ctlDigitalDate Then gauge.setLanguage(language)
                If row("kind").StartsWith("AxdtkmGauge") Then
                    gauge.setVar("name", row("text"), 0)
                    gauge.setVar("unit", row("unit"), 0)
                    gauge.setVar("min", row("min"), 0)
                    gauge.setVar("max", row("max"), 0)
                End If
                If inDesignMode Then addDragHandlers(gauge)
            End If
        Next
        ds.Clear()
        If inDesignMode Then Text = Text & " - design"
    End Sub

    Private Sub frmShowGauges_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        isGaugeFromOpen = True
        showDateTime()
        tmrClock.Enabled = True
    End Sub

    ''' <summary>
    ''' In design mode the gauges' positions are written into their entries before the flags are
    ''' cleared.
    ''' </summary>
    Private Sub frmShowGauges_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        tmrClock.Enabled = False
        If inDesignMode Then
            Dim ds As New DataSet
            Dim ctl As Control
            ds.ReadXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
            For Each row As DataRow In ds.Tables("gauge").Rows
                ctl = GetControl(Me, row("name"))
                If Not ctl Is Nothing Then
                    row("x") = ctl.Left
                    row("y") = ctl.Top
                End If
            Next
            ds.AcceptChanges()
            ds.WriteXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
        End If
        isGaugeFromOpen = False
        GaugeAcik = False
    End Sub

    Private Sub tmrClock_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClock.Tick
        showDateTime()
    End Sub

    Private Sub showDateTime()
        If Not dateDisplay Is Nothing Then dateDisplay.setValue(CInt(Format(Now, "ddMMyy")))
        If Not clockDisplay Is Nothing Then clockDisplay.setValue(CInt(Format(Now, "HHmmss")))
    End Sub

    ''' <summary>
    ''' The run-mode buttons of the status panel send their command to the device.
    ''' </summary>
    Private Sub status_FSCommand(ByVal flashCommand As Object, ByVal flashArgs As Object)
        updateStatus(flashCommand)
    End Sub

    ''' <summary>
    ''' A gauge is dragged by itself or by any of its child controls.
    ''' </summary>
    Private Sub addDragHandlers(ByVal ctl As Control)
        AddHandler ctl.MouseDown, AddressOf gauge_MouseDown
        AddHandler ctl.MouseMove, AddressOf gauge_MouseMove
        AddHandler ctl.MouseUp, AddressOf gauge_MouseUp
        For Each child As Control In ctl.Controls
            addDragHandlers(child)
        Next
    End Sub

    Private Sub gauge_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragGauge = sender
        Do While Not dragGauge.Parent Is Me
            dragGauge = dragGauge.Parent
        Loop
        dragStart = e.Location
    End Sub

    Private Sub gauge_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not dragGauge Is Nothing Then
            dragGauge.Left = dragGauge.Left + e.X - dragStart.X
            dragGauge.Top = dragGauge.Top + e.Y - dragStart.Y
        End If
    End Sub

    Private Sub gauge_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragGauge = Nothing
    End Sub
End Class
