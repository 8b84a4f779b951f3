Partial Public Class frmMain

    ' Day and minute (yyyyMMddHHmm) the daily run was last started by the schedule, so it starts
    ' once in that minute.
    Private gunlukAramaZamani As String = ""

#Region " Site List "

    ''' <summary>
    ''' Keeps the first selected index in secilen, and the menu handlers below use it to find the
    ''' site. When the selection is cleared, secilen keeps its old value, so a menu command still
    ''' acts on the last chosen row.
    ''' </summary>
    Private Sub lstNoktalar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNoktalar.SelectedIndexChanged
        If lstNoktalar.SelectedIndices.Count > 0 Then
            secilen = lstNoktalar.SelectedIndices(0)
        End If
    End Sub

    ''' <summary>
    ''' Fills grpChanges from the BASELIST.xml row whose No is the selected row's Tag; btnTamam
    ''' saves it back.
    ''' </summary>
    Private Sub DeğiştirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeğiştirToolStripMenuItem.Click, lstNoktalar.DoubleClick
        Try
            Dim idx As Integer
            Dim XMLSET As System.Data.DataSet
            XMLSET = New System.Data.DataSet
            XMLSET.ReadXml(Application.StartupPath & "\BASELIST.xml")

            ' Every row is checked, so if several rows share the same No, the form ends up filled
            ' from the last one. Any failure, such as a missing file or secilen out of range, is
            ' swallowed and grpChanges stays hidden.
            For idx = 0 To XMLSET.Tables(0).Rows.Count - 1
                If XMLSET.Tables(0).Rows(idx).Item("No") = lstNoktalar.Items(secilen).Tag Then
                    txtSehir.Text = XMLSET.Tables(0).Rows(idx).Item("sehir").ToString
                    txtAlan.Text = XMLSET.Tables(0).Rows(idx).Item("alan").ToString
                    txtSeri.Text = XMLSET.Tables(0).Rows(idx).Item("seri").ToString
                    txtSiteID.Text = XMLSET.Tables(0).Rows(idx).Item("SiteID").ToString
                    txtTel.Text = XMLSET.Tables(0).Rows(idx).Item("tel").ToString
                    txtModel.Text = XMLSET.Tables(0).Rows(idx).Item("model").ToString
                    txtKurulus.Text = XMLSET.Tables(0).Rows(idx).Item("kurulus").ToString
                    txtSantral.Text = XMLSET.Tables(0).Rows(idx).Item("santral").ToString
                    txtAciklama.Text = XMLSET.Tables(0).Rows(idx).Item("aciklama").ToString
                    txtDurum.Text = XMLSET.Tables(0).Rows(idx).Item("durum").ToString
                    ' Flags are stored as the text "True". Any other value, including an empty
                    ' cell, leaves the box unchecked.
                    chkPeryodik.Checked = (XMLSET.Tables(0).Rows(idx).Item("peryodikAra").ToString = "True")
                    txtGSM1.Text = XMLSET.Tables(0).Rows(idx).Item("GSM1no").ToString
                    chkGSM1.Checked = (XMLSET.Tables(0).Rows(idx).Item("GSM1Ara").ToString = "True")
                    txtGSM2.Text = XMLSET.Tables(0).Rows(idx).Item("GSM2no").ToString
                    chkGSM2.Checked = (XMLSET.Tables(0).Rows(idx).Item("GSM2Ara").ToString = "True")
                    txtGSM3.Text = XMLSET.Tables(0).Rows(idx).Item("GSM3no").ToString
                    chkGSM3.Checked = (XMLSET.Tables(0).Rows(idx).Item("GSM3Ara").ToString = "True")

                    ' The group is shown only when a row matches. With no match, nothing visible
                    ' happens.
                    grpChanges.Visible = True
                    grpChanges.BringToFront()
                End If
            Next

            XMLSET.Clear()
            XMLSET = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SilToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SilToolStripMenuItem.Click
        Try
            Dim idx As Integer
            Dim XMLSET As System.Data.DataSet
            XMLSET = New System.Data.DataSet
            XMLSET.ReadXml(Application.StartupPath & "\BASELIST.xml")

            ' Every row whose No equals the selected item's Tag is marked deleted, so duplicates
            ' are removed together.
            For idx = XMLSET.Tables(0).Rows.Count - 1 To 0 Step -1
                If XMLSET.Tables(0).Rows(idx).Item("No") = lstNoktalar.Items(secilen).Tag Then
                    XMLSET.Tables(0).Rows(idx).Delete()
                End If
            Next

            ' AcceptChanges drops the rows marked deleted before the file is rewritten, so only
            ' the remaining rows are saved.
            XMLSET.AcceptChanges()
            XMLSET.WriteXml(Application.StartupPath & "\BASELIST.xml")
            XMLSET.Clear()
            XMLSET = Nothing

            ' The list is emptied before listele refills it, so old entries do not stay alongside
            ' the new ones.
            lstNoktalar.Items.Clear()
            listele()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the newest text report the daily run wrote for the selected site, named city, area,
    ''' phone number and yyyyMMdd as in tmrCallModems.
    ''' </summary>
    Private Sub DetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsToolStripMenuItem.Click
        Try
            Dim idx As Integer
            Dim raporlar() As String
            Dim XMLSET As System.Data.DataSet
            XMLSET = New System.Data.DataSet
            XMLSET.ReadXml(Application.StartupPath & "\BASELIST.xml")

            For idx = 0 To XMLSET.Tables(0).Rows.Count - 1
                If XMLSET.Tables(0).Rows(idx).Item("No") = lstNoktalar.Items(secilen).Tag Then
                    ' The pattern is the row's sehir, alan and tel joined together, followed by
                    ' wildcards for the date. For example, sehir "A", alan "B" and tel "123" give
                    ' "AB123????????.txt".
                    raporlar = System.IO.Directory.GetFiles(Application.StartupPath & "\reports\OUTGOING", XMLSET.Tables(0).Rows(idx).Item("sehir") & XMLSET.Tables(0).Rows(idx).Item("alan") & XMLSET.Tables(0).Rows(idx).Item("tel") & "????????.txt")
                    If raporlar.Length > 0 Then
                        ' All matches share one directory and prefix, so sorting orders them by
                        ' the yyyyMMdd suffix, and the last entry is the newest report.
                        Array.Sort(raporlar)
                        MsgBox(GetFileContents(raporlar(raporlar.Length - 1)))
                    Else
                        MsgBox(LocRM.GetString("FileNotFound"))
                    End If
                End If
            Next

            XMLSET.Clear()
            XMLSET = Nothing
        Catch ex As Exception
            ' Any failure, including a missing reports folder, is reported the same way as a
            ' missing file.
            MsgBox(LocRM.GetString("FileNotFound"))
        End Try
    End Sub

    Private Sub ChkBoxArsiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBoxArsiv.CheckedChanged
        ' Only the visible list is rebuilt. If neither list is visible, the change has no
        ' immediate effect.
        If lstGelenAramalar.Visible = True Then
            lstGelenAramalar.Items.Clear()
            listeleGelenler()
        ElseIf lstNoktalar.Visible = True Then
            lstNoktalar.Items.Clear()
            listele()
        End If
    End Sub

#End Region

#Region " Modem Watch "

    ''' <summary>
    ''' Runs on the UI thread while no call is in progress. It resumes a daily run that
    ''' tmrCallModems paused, starts the daily run at the saved time, and answers an incoming call:
    ''' RING is answered with ATA, and on CONNECT tmrReceiveAlarmModem takes the call.
    ''' </summary>
    Private Sub tmrInternetModem_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrInternetModem.Tick
        ' The checks run in a fixed order: resume a paused run, then the scheduled start, then
        ' incoming calls. Each branch exits, so one tick does at most one of these.
        Try
            ' comAcildi marks a live link; modemAcildi is not used here, as a read still running
            ' from an earlier call sets it again after the hang-up.
            If ringDetected = True Or comAcildi = True Or tmrReceiveSendModem.Enabled = True Or _
               tmrCallModems.Enabled = True Or tmrReceiveAlarmModem.Enabled = True Then
                Exit Sub
            End If

            ' A disabled btnKaydet means a daily run is active (see btnDailyCall_Click).
            If btnKaydet.Enabled = False And tmrCallModemShouldCont = True Then
                tmrCallModems.Enabled = True
                tmrCallModems.Start()
                Exit Sub
            End If

            ' Hour and minute are compared as text, so cmbSaat and cmbDakika must be two digits.
            ' For example, "08" and "30" match 08:30, but "8" never matches. gunlukAramaZamani
            ' stops a second start if the timer fires again within the same minute.
            If chkMainPeryodik.Checked = True And btnKaydet.Enabled = True And _
               Now.ToString("HH:mm") = cmbSaat.Text & ":" & cmbDakika.Text And _
               gunlukAramaZamani <> Now.ToString("yyyyMMddHHmm") Then
                gunlukAramaZamani = Now.ToString("yyyyMMddHHmm")
                btnDailyCall_Click(btnDailyCall, EventArgs.Empty)
                Exit Sub
            End If

            If (btnModem.Checked = True Or btnGPRS.Checked = True Or btnLandMod.Checked = True) And _
               SerialPortOne.IsOpen = True Then
                If SerialPortOne.BytesToRead > 0 Then
                    ' All pending bytes are read in one go. A reply split across two ticks matches
                    ' only if the whole word lands in one read.
                    Dim dizi(SerialPortOne.BytesToRead - 1) As Byte
                    SerialPortOne.Read(dizi, 0, dizi.Length)
                    Dim message As String = ConvertUnicodeBytesToASCIIString(dizi)

                    ' CONNECT is tested before RING, so a read holding both is treated as a
                    ' connection.
                    If message.Contains("CONNECT") Then
                        ringDetected = True
                        comAcildi = True
                        modemAcildi = True
                        isDeviceConnected = True
                        ' The flags set above make the guard at the top of this handler exit, and
                        ' the timer itself is also stopped.
                        tmrInternetModem.Stop()
                        tmrInternetModem.Enabled = False

                        tmrRS232.Enabled = True
                        tmrRS232.Start()
                        tmrRecieveData.Enabled = True
                        tmrRecieveData.Start()

                        WriteMessage(LocRM.GetString("strModemConnected") & " : " & Now.ToString("HH:mm:ss"), True)
                        sbpStatus.Text = LocRM.GetString("strModemConnected")

                        ' These are reset so that tmrReceiveAlarmModem starts its exchange from
                        ' the beginning with a fresh timeout count.
                        stepstate = 0
                        receiveModemTimeOut = 0
                        tmrReceiveAlarmModem.Enabled = True
                        tmrReceiveAlarmModem.Start()
                    ElseIf message.Contains("RING") Then
                        ' The modem answers the call. Its CONNECT reply is expected in a later
                        ' read on a later tick.
                        SerialPortOne.Write("ATA" & Chr(13))
                        Log("ATA" & vbCrLf)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
