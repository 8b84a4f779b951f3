''' <summary>
''' Adds a site to BASELIST.xml. It has the fields of the main window's edit panel, labelled with
''' the site list's column headers, and saves under the same completeness rule as btnTamam there.
''' </summary>
Public Class frmModemEkle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is created here with New and only placed in the constructor. The three GSM
    ''' boxes are TextBoxValidator controls so they can take a Validation pattern.
    ''' </summary>
    Friend WithEvents txtSehir As New System.Windows.Forms.TextBox
    Friend WithEvents txtAlan As New System.Windows.Forms.TextBox
    Friend WithEvents txtSeri As New System.Windows.Forms.TextBox
    Friend WithEvents txtSiteID As New System.Windows.Forms.TextBox
    Friend WithEvents txtTel As New System.Windows.Forms.TextBox
    Friend WithEvents txtModel As New System.Windows.Forms.TextBox
    Friend WithEvents txtKurulus As New System.Windows.Forms.TextBox
    Friend WithEvents txtSantral As New System.Windows.Forms.TextBox
    Friend WithEvents txtAciklama As New System.Windows.Forms.TextBox
    Friend WithEvents txtDurum As New System.Windows.Forms.TextBox
    Friend WithEvents chkPeryodik As New System.Windows.Forms.CheckBox
    Friend WithEvents txtGSM1 As New TextBoxValidate.TextBoxValidator
    Friend WithEvents chkGSM1 As New System.Windows.Forms.CheckBox
    Friend WithEvents txtGSM2 As New TextBoxValidate.TextBoxValidator
    Friend WithEvents chkGSM2 As New System.Windows.Forms.CheckBox
    Friend WithEvents txtGSM3 As New TextBoxValidate.TextBoxValidator
    Friend WithEvents chkGSM3 As New System.Windows.Forms.CheckBox
    Friend WithEvents btnTamam As New System.Windows.Forms.Button
    Friend WithEvents btnIptal As New System.Windows.Forms.Button

    Public Sub New()
        ' Same order as the site list's columns from sehir on, so column i + 2 labels field i.
        Dim alanlar() As Control = {txtSehir, txtAlan, txtSeri, txtSiteID, txtTel, txtModel, txtKurulus, txtSantral, txtAciklama, txtDurum, chkPeryodik, txtGSM1, chkGSM1, txtGSM2, chkGSM2, txtGSM3, chkGSM3}
        Dim etiket As System.Windows.Forms.Label
        Dim i As Integer

        Me.SuspendLayout()
        ' Rows are 26 pixels apart. Each label sits 3 pixels below its field, so that both line
        ' up. Worked: i = 10 (chkPeryodik) puts the label at top 275 and the box at 272. Reading
        ' Columns(i + 2) for i up to 16 needs lstNoktalar to have at least 19 columns.
        For i = 0 To alanlar.Length - 1
            etiket = New System.Windows.Forms.Label
            etiket.Text = mainForm.lstNoktalar.Columns(i + 2).Text
            etiket.SetBounds(12, 15 + i * 26, 120, 20)
            alanlar(i).SetBounds(140, 12 + i * 26, 200, 20)
            Me.Controls.Add(etiket)
            Me.Controls.Add(alanlar(i))
        Next

        ' The pattern allows an optional leading +, digits, at most one comma and more digits, as
        ' in +905551234567 or 12,34. An empty box also matches, so emptiness is checked only on
        ' save.
        txtGSM1.Validation = "^\+?[0-9]*\,?[0-9]*$"
        txtGSM2.Validation = "^\+?[0-9]*\,?[0-9]*$"
        txtGSM3.Validation = "^\+?[0-9]*\,?[0-9]*$"

        btnTamam.Text = mainForm.btnTamam.Text
        ' With 17 fields, both buttons sit at top 20 + 442 = 462. The client height of 60 + 442 =
        ' 502 leaves room below them.
        btnTamam.SetBounds(140, 20 + alanlar.Length * 26, 95, 26)
        btnIptal.Text = mainForm.btnIptal.Text
        btnIptal.SetBounds(245, 20 + alanlar.Length * 26, 95, 26)
        ' Together with CancelButton, Esc or Iptal closes the dialog with Cancel. btnTamam has no
        ' DialogResult, so only its handler closes the form.
        btnIptal.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.Add(btnTamam)
        Me.Controls.Add(btnIptal)

        Me.Text = mainForm.btnAdd.Text
        Me.ClientSize = New System.Drawing.Size(360, 60 + alanlar.Length * 26)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = btnIptal
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Appends the site with the next No (one above the highest) and lists the sites again.
    ''' </summary>
    Private Sub btnTamam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTamam.Click
        ' A failure while reading, numbering or writing ends the handler with the form still open
        ' and no message shown.
        Try
            Dim idx As Integer
            Dim sonNo As Integer
            Dim satir As System.Data.DataRow
            Dim XMLSET As System.Data.DataSet

            ' Site ID, Durum and the check boxes may be left empty or unchecked. Every other text
            ' field must hold something. And evaluates every test, with no short-circuit.
            If txtSehir.Text <> "" And txtAlan.Text <> "" And txtSeri.Text <> "" And txtTel.Text <> "" And _
               txtModel.Text <> "" And txtKurulus.Text <> "" And txtSantral.Text <> "" And txtAciklama.Text <> "" And _
               txtGSM1.Text <> "" And txtGSM2.Text <> "" And txtGSM3.Text <> "" Then

                XMLSET = New System.Data.DataSet
                ' The whole file is read again on each save. Tables(0) is taken as the site table.
                XMLSET.ReadXml(Application.StartupPath & "\BASELIST.xml")

                sonNo = 0
                ' The highest No is found by a full scan. Worked: Nos 1, 2 and 5 give sonNo 5, so
                ' the new site gets 6. An empty table leaves 0, so the first site gets 1.
                For idx = 0 To XMLSET.Tables(0).Rows.Count - 1
                    If CInt(XMLSET.Tables(0).Rows(idx).Item("No")) > sonNo Then
                        sonNo = CInt(XMLSET.Tables(0).Rows(idx).Item("No"))
                    End If
                Next

                ' The row's id attribute is listed first and No second, which listele keeps as
                ' the row's Tag; both take the new number.
                satir = XMLSET.Tables(0).NewRow()
                satir.Item("id") = (sonNo + 1).ToString
                satir.Item("No") = (sonNo + 1).ToString
                satir.Item("sehir") = txtSehir.Text
                satir.Item("alan") = txtAlan.Text
                satir.Item("seri") = txtSeri.Text
                satir.Item("SiteID") = txtSiteID.Text
                satir.Item("tel") = txtTel.Text
                satir.Item("model") = txtModel.Text
                satir.Item("kurulus") = txtKurulus.Text
                satir.Item("santral") = txtSantral.Text
                satir.Item("aciklama") = txtAciklama.Text
                satir.Item("durum") = txtDurum.Text
                ' Check boxes are stored as the text "True" or "False".
                satir.Item("peryodikAra") = chkPeryodik.Checked.ToString
                satir.Item("GSM1no") = txtGSM1.Text
                satir.Item("GSM1Ara") = chkGSM1.Checked.ToString
                satir.Item("GSM2no") = txtGSM2.Text
                satir.Item("GSM2Ara") = chkGSM2.Checked.ToString
                satir.Item("GSM3no") = txtGSM3.Text
                satir.Item("GSM3Ara") = chkGSM3.Checked.ToString
                XMLSET.Tables(0).Rows.Add(satir)

                ' The file is overwritten with the whole set, new row included.
                XMLSET.WriteXml(Application.StartupPath & "\BASELIST.xml")
                XMLSET.Clear()
                XMLSET = Nothing

                ' The main list is refilled only after the file is written, so it reflects the
                ' saved state.
                mainForm.lstNoktalar.Items.Clear()
                mainForm.listele()
                MsgBox(LocRM.GetString("strModemUpdated"))
                Me.Close()
            Else
                ' On missing input the form stays open, keeping what was typed.
                MsgBox(LocRM.GetString("strModemFillAll"))
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
