''' <summary>Issue 8: the site list, and calls through a modem (the modem stand-in on the link).</summary>
Public Class ModemTests

    ''' <summary>
    ''' Reads BASELIST.xml from disk on every call, so assertions see what the program saved rather
    ''' than what its list shows; table 0 holds one row per site.
    ''' </summary>
    Private Shared Function Sites() As DataTable
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(Application.StartupPath, "BASELIST.xml"))
        Return ds.Tables(0)
    End Function

    <Fact>
    Public Sub SitesAreChangedDeletedAndAdded()
        Using New KeptFiles("BASELIST.xml")
            Dim form As frmMain = MainWindow()
            form.btnChange.PerformClick()
            Assert.Equal(2, form.lstNoktalar.Items.Count)

            form.lstNoktalar.Items(1).Selected = True
            form.DeğiştirToolStripMenuItem.PerformClick()
            Assert.True(form.grpChanges.Visible)
            ' Change on the second entry fills the edit group from that site, so its phone number
            ' identifies the row that OK must rewrite with the new city.
            Assert.Equal("5551002", form.txtTel.Text)
            form.txtSehir.Text = "Harbour"
            MessagesOf(Sub() form.btnTamam.PerformClick())
            Assert.Equal("Harbour", Sites().Select("tel = '5551002'")(0)("sehir"))

            form.lstNoktalar.Items(0).Selected = True
            ' Delete on the first entry must remove it from both the file and the list.
            form.SilToolStripMenuItem.PerformClick()
            Assert.Equal(1, Sites().Rows.Count)
            Assert.Equal(1, form.lstNoktalar.Items.Count)

            Dim add As New frmModemEkle
            add.Show()
            ' Every box but the phone and the three GSM numbers gets a value; with the GSM boxes
            ' empty, OK must give exactly the strModemFillAll message and write no row.
            For Each box In {add.txtSehir, add.txtAlan, add.txtSeri, add.txtSiteID, add.txtModel, add.txtKurulus, add.txtSantral, add.txtAciklama, add.txtDurum}
                box.Text = "x"
            Next
            add.txtTel.Text = "5551003"
            Assert.Equal({LocRM.GetString("strModemFillAll")}, MessagesOf(Sub() add.btnTamam.PerformClick()).Select(Function(m) m.Trim()).ToArray())
            Assert.Equal(1, Sites().Rows.Count)
            add.txtGSM1.Text = "+905321111111"
            add.txtGSM2.Text = "+905321111112"
            add.txtGSM3.Text = "+905321111113"
            MessagesOf(Sub() add.btnTamam.PerformClick())
            Dim added As DataRow = Sites().Select("tel = '5551003'")(0)
            ' The new site gets No 3 although only one row remains, so its number is not the row
            ' count plus one.
            Assert.Equal("3", added("No"))
            Assert.Equal(2, form.lstNoktalar.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ACallReachesTheSitesControllerAndAnUnknownNumberFails()
        Using link As New SerialLink(45, "--model 527")
            Dim form As frmMain = link.ConnectByModem("527")
            Try
                Assert.True(form.SerialPortOne.IsOpen)
                form.txtMainTel.Text = "5559999"
                ' Call is enabled by hand because PerformClick raises Click only on an enabled
                ' button.
                form.btnCall.Enabled = True
                form.btnCall.PerformClick()
                ' An unknown number must end the attempt within 30 seconds, either by enabling
                ' Call again or by listing strDisconnected in the status, and the device must not
                ' count as connected.
                Assert.True(SerialLink.WaitFor(Function() form.btnCall.Enabled Or form.txtStatus.Items.Contains(LocRM.GetString("strDisconnected")), 30))
                Assert.False(isDeviceConnected)

                ' Zeroed so that only measurements from this call can end the wait below.
                networkVoltagePhaseR = 0
                form.txtMainTel.Text = "5551001"
                form.btnCall.Enabled = True
                form.btnCall.PerformClick()
                Assert.True(SerialLink.WaitFor(Function() networkVoltagePhaseR > 0, 60))
                Assert.True(isDeviceConnected)
            Finally
                SerialLink.HangUp(form)
            End Try
        End Using
        Assert.Contains("ATH0", File.ReadAllText("modem45.log"))
    End Sub
End Class

''' <summary>Issue 8: the daily run, started by the saved schedule, calls each periodic site and records it.</summary>
Public Class DailyCallTests

    ''' <summary>
    ''' Site 5551001 is taken out of the periodic run and 5551002 gets an empty durum, so afterwards
    ''' 5551002 marked Normal, its number in today's OG file and no ATDT5551001 in modem47.log show
    ''' which sites were called.
    ''' </summary>
    <Fact>
    Public Sub TheScheduledRunCallsThePeriodicSitesAndMarksThem()
        Dim day As String = Now.ToString("yyyyMMdd")
        Using New KeptFiles("BASELIST.xml", "settings.ini")
            Dim ds As New DataSet
            ds.ReadXml(Path.Combine(Application.StartupPath, "BASELIST.xml"))
            ds.Tables(0).Select("tel = '5551001'")(0)("peryodikAra") = "False"
            ds.Tables(0).Select("tel = '5551002'")(0)("durum") = ""
            ds.WriteXml(Path.Combine(Application.StartupPath, "BASELIST.xml"))
            ' Today's outgoing record is deleted, so its contents can only come from this run.
            File.Delete(Path.Combine(Application.StartupPath, "reports/OUTGOING/OG" & day & ".xml"))

            Using link As New SerialLink(47, "--model 527")
                Dim form As frmMain = link.ConnectByModem("527")
                Try
                    form.chkMainPeryodik.Checked = True
                    Assert.True(SerialLink.WaitFor(Function()
                                                       ' While Save is enabled, the hour and minute are set
                                                       ' to now and saved again on every pass, so the
                                                       ' scheduled time stays current if the minute turns;
                                                       ' the wait ends once Save is disabled.
                                                       If form.btnKaydet.Enabled Then
                                                           form.cmbSaat.Text = Now.ToString("HH")
                                                           form.cmbDakika.Text = Now.ToString("mm")
                                                           form.btnKaydet.PerformClick()
                                                       End If
                                                       Return Not form.btnKaydet.Enabled
                                                   End Function, 10))
                    Assert.Equal(Now.ToString("HH:mm"), New IniFile(Application.StartupPath & "\settings.ini").GetString("Settings", "saat", ""))
                    ' The test takes Save becoming enabled again, within 150 seconds, as the end
                    ' of the run.
                    Assert.True(SerialLink.WaitFor(Function() form.btnKaydet.Enabled, 150))

                    ' Stop between two calls ends the run.
                    form.btnDailyCall.PerformClick()
                    ' Stop right after Daily Call must leave the call timer disabled.
                    form.btnDailyStop.PerformClick()
                    Assert.False(form.tmrCallModems.Enabled)
                Finally
                    form.chkMainPeryodik.Checked = False
                    SerialLink.HangUp(form)
                End Try
            End Using

            Dim sites As New DataSet
            sites.ReadXml(Path.Combine(Application.StartupPath, "BASELIST.xml"))
            Assert.Equal("Normal", sites.Tables(0).Select("tel = '5551002'")(0)("durum"))
            Assert.Contains("5551002", File.ReadAllText(Path.Combine(Application.StartupPath, "reports/OUTGOING/OG" & day & ".xml")))
            Assert.DoesNotContain("ATDT5551001", File.ReadAllText("modem47.log"))
        End Using
    End Sub
End Class
