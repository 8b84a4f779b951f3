Partial Public Class frmMain

    ''' <summary>
    ''' Opens a .prm file into the parameter buffers through the parameter window's Open.
    ''' </summary>
    Private Sub btnOpenPRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPRM.Click
        If chooseDevice = "547" Then
            paramWindow547.openParameterFile()
        Else
            paramWindow.openParameterFile()
        End If
    End Sub

End Class
