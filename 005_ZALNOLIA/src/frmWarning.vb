Public Class frmWarning

    Private Sub frmWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Values go in unencoded, so none may contain & or spaces.
        Me.iexpWarning.Navigate("http://" & webServer & "?operation=versionHistory&version=" & swVersion & "&language=" & language & "&type=2")

        ' Assumes the working area starts at 0,0; 1040 - 200 + 1 = 841 drops the form one pixel
        ' below the bottom edge.
        Top = (Screen.PrimaryScreen.WorkingArea.Height - Height) + 1
        Left = Screen.PrimaryScreen.WorkingArea.Width - Width

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Me.Close()

    End Sub

    Private Sub frmWarning_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        Me.Close()

    End Sub
End Class
