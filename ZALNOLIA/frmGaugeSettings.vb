''' <summary>
''' Edits the gauge table of the ggsFile XML file in a grid. Load reads the file into dsGauges and
''' binds the grid to its gauge table. Save commits the grid, writes the whole DataSet back to the
''' same file, and has the main window rebuild its gauges from it. Cancel only closes, so edits stay
''' in the discarded DataSet.
''' </summary>
Public Class frmGaugeSettings
    Private dsGauges As New DataSet

    ''' <summary>
    ''' Lists the gauge entries of J33Y01A.xml; only the unit and the scale (min, max) can be
    ''' changed.
    ''' </summary>
    Private Sub frmGaugeSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dsGauges.ReadXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
        grdGauges.DataSource = dsGauges.Tables("gauge")
        For Each col As DataGridViewColumn In grdGauges.Columns
            col.ReadOnly = col.Name <> "unit" And col.Name <> "min" And col.Name <> "max"
            col.Visible = col.Name = "name" Or col.Name = "text" Or col.Name = "variable" Or Not col.ReadOnly
        Next
        grdGauges.Columns("name").DisplayIndex = 0
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' EndEdit commits a cell that is still being edited; without it that last change would not
        ' reach the table before the write.
        grdGauges.EndEdit()
        dsGauges.AcceptChanges()
        dsGauges.WriteXml(System.IO.Path.Combine(Application.StartupPath, ggsFile))
        ' mainForm must already be set, since the main window reloads its gauge controls from the
        ' file just written.
        mainForm.getGaugeControls()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
