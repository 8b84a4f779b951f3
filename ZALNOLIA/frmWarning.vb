''' <summary>
''' Loads a version-history page for swVersion and language from webServer, docks itself in the
''' primary screen's bottom-right corner, and closes on a link click or loss of focus.
''' </summary>
Public Class frmWarning

    Private Sub frmWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Values go in unencoded, so none may contain & or spaces.
        Me.iexpWarning.Navigate("http://" & webServer & "?operation=versionHistory&version=" & swVersion & "&language=" & language & "&type=2")

        ' WorkingArea excludes the taskbar, so the form sits just above or beside it.
        Top = Screen.PrimaryScreen.WorkingArea.Bottom - Height
        Left = Screen.PrimaryScreen.WorkingArea.Right - Width

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Me.Close()

    End Sub

    Private Sub frmWarning_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        Me.Close()

    End Sub
End Class
