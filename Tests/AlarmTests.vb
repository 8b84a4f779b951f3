''' <summary>
''' Issue 9: a site calls in with an alarm; the call is answered, recorded in the day's RECEIVE
''' file, sent on by SMS and listed by the Incoming button.
''' </summary>
Public Class AlarmTests

    <Fact>
    Public Sub AnAlarmCallIsRecordedSentBySmsAndListed()
        Dim day As String = Now.ToString("yyyyMMdd")
        Dim record As String = Path.Combine(Application.StartupPath, "Reports/INCOMING/RECEIVE" & day & ".xml")
        Dim sms As String = Path.Combine(Application.StartupPath, "sms46.log")
        Directory.CreateDirectory(Path.GetDirectoryName(record))
        File.Delete(record)
        File.Delete(sms)
        Using link As New SerialLink(46, "--model 527 --ring-after 4 --call-in SITE-IZMIR-02 --sms-log sms46.log")
            useSameGSM = 1
            Dim form As frmMain = link.ConnectByModem("527")
            Try
                Assert.True(SerialLink.WaitFor(Function() File.Exists(record) AndAlso File.Exists(sms) AndAlso
                                                   File.ReadAllText(sms).Contains("5552011") AndAlso Not form.tmrReceiveAlarmModem.Enabled, 120))
                ' A second call the same day is added to the same file.
                link.Ring()
                Assert.True(SerialLink.WaitFor(Function() File.ReadAllText(record).Contains("id=""2""") AndAlso Not form.tmrReceiveAlarmModem.Enabled, 120))
            Finally
                SerialLink.HangUp(form)
            End Try

            Dim text As String = File.ReadAllText(record)
            Assert.Contains("SITE-IZMIR-02", text)
            Assert.Contains("STOP", text)
            Assert.Contains("SITE-IZMIR-02", File.ReadAllText(sms))
            Assert.DoesNotContain("5552012", File.ReadAllText(sms))

            form.btnIncoming.PerformClick()
            Assert.Equal(2, form.lstGelenAramalar.Items.Count)
            form.DateTimePicker1.Value = Today.AddDays(-500)
            Dim messages = MessagesOf(Sub() form.ChkBoxArsiv.Checked = True)
            Assert.Equal(LocRM.GetString("FileNotFound"), messages.Single().Trim())
            form.ChkBoxArsiv.Checked = False
        End Using
    End Sub
End Class
