Imports Scripting

Public Class frmReportSelect
    Inherits System.Windows.Forms.Form

    Friend gaugeNames As Dictionary
    Private ctl As Control
    Private ctl2 As RadioButton

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Load, AddressOf frmReportSelect_Load
    End Sub

    ''' <summary>
    ''' Maps each radio button to the gauge entry of the gauges file that names a check box of the
    ''' same name; the entry's name is the data name the report file holds.
    ''' </summary>
    Private Sub frmReportSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ds As New DataSet
        Dim row As DataRow
        gaugeNames = New DictionaryClass
        ds.ReadXml(ggsFile)
        For Each row In ds.Tables("gauge").Rows
            gaugeNames.Add(row("checkbox"), row("name"))
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim selected As Integer
        For Each ctl In Me.Controls
            ' The type name must match exactly, so a control derived from GroupBox is never
            ' scanned.
            If ctl.GetType.ToString = "System.Windows.Forms.GroupBox" Then
                ' Every child of the group box is cast to RadioButton, so adding any other control
                ' type there makes OK throw.
                For Each ctl2 In ctl.Controls
                    If ctl2.Checked Then
                        selected += 1
                    End If
                Next
            End If
        Next
        If selected <> 0 Then
            Dim frm As New frmChart
            frm.Visible = True
        Else
            MsgBox(LocRM.GetString("errGraphSelect"))
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

End Class
