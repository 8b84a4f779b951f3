''' <summary>Issue 10: the update check against the web server stand-in.</summary>
Public Class UpdateTests

    ''' <summary>Runs checkForUpdates and returns the text of the version-history window it opened, or Nothing.</summary>
    Private Shared Function CheckAndCloseWarning(ByVal form As frmMain) As String
        ' shown stays Nothing when no frmWarning opens during the check.
        Dim shown As String = Nothing
        ' A Windows Forms timer ticks on the UI thread. It can only close the window while
        ' checkForUpdates is pumping messages, such as inside a modal window's loop.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms
                                        If TypeOf open Is frmWarning Then
                                            shown = CType(open, frmWarning).iexpWarning.Text
                                            open.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        form.checkForUpdates()
        ' The timer is disposed as soon as the check returns, so it cannot close windows that open
        ' later.
        closer.Dispose()
        Return shown
    End Function

    <Fact>
    Public Sub ANewerVersionOnTheServerOpensItsNotes()
        Dim form As frmMain = MainWindow()
        Dim data As String = Path.GetTempFileName()
        ' Each line of the data file is version|language|text, and the server has a newer version
        ' than the running 2.026.
        File.WriteAllText(data, "2.026|en|Running version." & vbLf & "2.027|en|Modem calls are retried." & vbLf)
        ' Starts the local web server script on port 8391 and has it serve the data file.
        Dim server = Process.Start(New ProcessStartInfo("python3", String.Format("""{0}"" --port 8391 --data ""{1}""",
            Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/webserver.py"), data)) With {.UseShellExecute = False})
        Try
            webServer = "127.0.0.1:8391"
            swVersion = softwareVersion
            ' The last check is 30 days old against a 7-day interval, so the check is expected to
            ' run.
            updateTime = 7
            lastUpDate = Now.AddDays(-30).ToString("dd.MM.yyyy")
            Dim latest As String = Nothing
            ' Polls up to 50 times, 100 ms apart (about 5 s), while the server starts;
            ' getWebMessage gives Nothing until it answers.
            For i As Integer = 1 To 50
                latest = form.getWebMessage(frmMain.webMessageTypes.web_message_update_version)
                If latest IsNot Nothing Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal("2.027", latest)
            Assert.Contains("Modem calls are retried.", CheckAndCloseWarning(form))

            ' With only the running version listed, no notes window is expected.
            File.WriteAllText(data, "2.026|en|Running version." & vbLf)
            Assert.Null(CheckAndCloseWarning(form))
            ' A check made today with 2.027 available must still open nothing, because the
            ' interval has not passed.
            lastUpDate = Now.ToString("dd.MM.yyyy")
            File.WriteAllText(data, "2.027|en|Modem calls are retried." & vbLf)
            Assert.Null(CheckAndCloseWarning(form))
        Finally
            ' Runs even when an assertion fails, so the server process and the temporary file
            ' never outlive the test.
            server.Kill()
            File.Delete(data)
        End Try
        ' With the server gone and the check due again, an unreachable server must open nothing.
        lastUpDate = Now.AddDays(-30).ToString("dd.MM.yyyy")
        Assert.Null(CheckAndCloseWarning(form))
    End Sub
End Class
