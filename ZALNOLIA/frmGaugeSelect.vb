''' <summary>
''' Lets the user pick gauges by ticking check boxes laid out in group boxes, with the choices kept
''' in an XML file beside the executable. Loading the form and pressing Default both read that
''' file's gauge table and tick each named box from its selected value. OK reads the file again,
''' overwrites each selected value with the matching box's state, and writes the file back. Select
''' All, Clear and a group box double-click change only the boxes on screen until OK saves them.
''' </summary>
Public Class frmGaugeSelect
    Dim ctl As Control, ctl2 As CheckBox
    Dim chkNames As Scripting.Dictionary, gaugeNames As Scripting.Dictionary

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' cmdOK has no Handles clause, so this line alone connects the OK button to its save
        ' routine.
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
    End Sub

    Private Sub frmGaugeSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setToDefault()
    End Sub
    Private Sub enableButtons()
        cmdCancel.Enabled = True
        cmdClear.Enabled = True
        cmdDefault.Enabled = True
        cmdOK.Enabled = True
        cmdSelectAll.Enabled = True
        cmdSettings.Enabled = True
    End Sub
    Private Sub disableButtons()
        cmdCancel.Enabled = False
        cmdClear.Enabled = False
        cmdDefault.Enabled = False
        cmdOK.Enabled = False
        cmdSelectAll.Enabled = False
        cmdSettings.Enabled = False
    End Sub
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        makeSelection(True)
    End Sub
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        makeSelection(False)
    End Sub
    Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
        setToDefault()
    End Sub
    Private Sub cmdSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSettings.Click
        Dim frm As New frmGaugeSettings
        ' The settings form opens modally, so this form waits until it closes; a form shown with
        ' ShowDialog is not disposed on close, hence the explicit Dispose.
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Ticks each gauge's check box as its entry in J33Y01A.xml is selected.
    ''' </summary>
    Private Sub setToDefault()
        Dim ds As New DataSet
        ds.ReadXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
        For Each row As DataRow In ds.Tables("gauge").Rows
            ' The checkbox column holds a control name, and the search covers nested controls, so
            ' boxes inside group boxes are found; a name with no match makes index 0 throw.
            CType(Controls.Find(row("checkbox"), True)(0), CheckBox).Checked = row("selected")
        Next
        ds.Clear()
    End Sub
    ''' <summary>
    ''' Stores the checked boxes as the selected gauge entries, which the gauge window reads.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ds As New DataSet
        ds.ReadXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
        For Each row As DataRow In ds.Tables("gauge").Rows
            ' The state is stored as the text True or False, which the load path converts back to
            ' a Boolean.
            row("selected") = CType(Controls.Find(row("checkbox"), True)(0), CheckBox).Checked.ToString()
        Next
        ds.AcceptChanges()
        ds.WriteXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub makeSelection(ByVal stateChecked As Boolean)
        ' Only direct children of the form are checked, so only boxes placed straight inside a
        ' top-level group box are changed.
        For Each ctl In Me.Controls
            If ctl.GetType.ToString = "System.Windows.Forms.GroupBox" Then
                ' Each child of a group box is cast to CheckBox, so the group boxes must hold
                ' nothing else.
                For Each ctl2 In ctl.Controls
                    ctl2.Checked = stateChecked
                Next
            End If
        Next
    End Sub

    Private Sub GroupBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.DoubleClick
        Dim chk As CheckBox
        For Each chk In GroupBox1.Controls
            ' Each box is inverted on its own, so a group with one box ticked and two cleared ends
            ' with one cleared and two ticked.
            chk.Checked = Not chk.Checked
        Next
    End Sub

    Private Sub GroupBox3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox3.DoubleClick
        Dim chk As CheckBox
        For Each chk In GroupBox3.Controls
            chk.Checked = Not chk.Checked
        Next
    End Sub
    Private Sub GroupBox2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.DoubleClick
        Dim chk As CheckBox
        For Each chk In GroupBox2.Controls
            chk.Checked = Not chk.Checked
        Next
    End Sub
End Class
