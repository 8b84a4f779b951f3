''' <summary>
''' The About box: the program's name and softwareVersion. OK closes it.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProgram.Text = Application.ProductName
        lblVersion.Text = "Version " & softwareVersion
    End Sub

End Class
