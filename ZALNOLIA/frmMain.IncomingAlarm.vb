Option Strict Off
Option Explicit On

Imports System.IO.Ports
Imports System.Threading
Imports System.Text
Imports ZALNOLIA.modEepromFromBuf
Imports System.IO
Imports System.Xml

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Saves the edited site details back into BASELIST.xml, but only when every required box holds
    ''' text. txtSiteID and txtDurum are written without being checked, so either may be saved
    ''' empty. The row to change is the one whose "No" column equals the Tag of the list item at
    ''' index secilen. Any exception ends the handler silently, leaving the file and the form as
    ''' they were.
    ''' </summary>
    Private Sub btnTamam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTamam.Click
        Try
            Dim pubAciklama As Boolean
            Dim pubAlan As Boolean
            Dim pubSeri As Boolean
            Dim pubTel As Boolean
            Dim pubModel As Boolean
            Dim pubKurulus As Boolean
            Dim pubSantral As Boolean
            Dim pubGSM1, pubGSM2, pubGSM3 As Boolean
            Dim idx As Integer
            Dim pubSehir As Boolean
            Dim pubSaveAll As Boolean
            Dim XMLSET As System.Data.DataSet
            XMLSET = New System.Data.DataSet
            ' The file is read before validation, so it is read even when the save is refused. Its
            ' first table holds one row per site.
            XMLSET.ReadXml(Application.StartupPath & "\BASELIST.xml")
            If txtSehir.Text <> "" Then
                pubSehir = True
            End If
            If txtAlan.Text <> "" Then
                pubAlan = True
            End If
            If txtSeri.Text <> "" Then
                pubSeri = True
            End If
            If txtTel.Text <> "" Then
                pubTel = True
            End If
            If txtModel.Text <> "" Then
                pubModel = True
            End If
            If txtKurulus.Text <> "" Then
                pubKurulus = True
            End If
            If txtSantral.Text <> "" Then
                pubSantral = True
            End If
            If txtAciklama.Text <> "" Then
                pubAciklama = True
            End If
            If txtGSM1.Text <> "" Then
                pubGSM1 = True
            End If
            If txtGSM2.Text <> "" Then
                pubGSM2 = True
            End If
            If txtGSM3.Text <> "" Then
                pubGSM3 = True
            End If
            ' Ten fields are tested here and the eleventh, GSM3, in the nested If. pubSaveAll
            ' becomes True only when all eleven boxes are non-empty. A single blank box leaves it
            ' False and leads to the "fill all" message.
            If pubSehir And pubAlan And pubSeri And pubTel And pubModel And pubKurulus And pubSantral And pubAciklama And pubGSM1 And pubGSM2 Then
                If pubGSM3 Then
                    pubSaveAll = True
                End If
            End If
            If pubSaveAll Then
                If XMLSET.Tables(0).Rows.Count > 0 Then


                    ' Each row with a matching "No" is overwritten, so duplicate numbers would all
                    ' receive the same values. If no row matches, the file is still rewritten
                    ' unchanged and the success message still appears.
                    For idx = 0 To XMLSET.Tables(0).Rows.Count - 1
                        If XMLSET.Tables(0).Rows(idx).Item("No") = lstNoktalar.Items(secilen).Tag Then
                            XMLSET.Tables(0).Rows(idx).Item("sehir") = txtSehir.Text
                            XMLSET.Tables(0).Rows(idx).Item("alan") = txtAlan.Text
                            XMLSET.Tables(0).Rows(idx).Item("seri") = txtSeri.Text
                            XMLSET.Tables(0).Rows(idx).Item("SiteID") = txtSiteID.Text
                            XMLSET.Tables(0).Rows(idx).Item("tel") = txtTel.Text
                            XMLSET.Tables(0).Rows(idx).Item("model") = txtModel.Text
                            XMLSET.Tables(0).Rows(idx).Item("kurulus") = txtKurulus.Text
                            XMLSET.Tables(0).Rows(idx).Item("santral") = txtSantral.Text
                            XMLSET.Tables(0).Rows(idx).Item("aciklama") = txtAciklama.Text
                            XMLSET.Tables(0).Rows(idx).Item("durum") = txtDurum.Text
                            ' Check boxes are stored as the text "True" or "False". ReceiveAlarm
                            ' compares the GSM flags against exactly the string "True", so any
                            ' other spelling would silently turn that number off.
                            If chkPeryodik.Checked Then
                                XMLSET.Tables(0).Rows(idx).Item("peryodikAra") = "True"
                            Else
                                XMLSET.Tables(0).Rows(idx).Item("peryodikAra") = "False"
                            End If
                            XMLSET.Tables(0).Rows(idx).Item("GSM1no") = txtGSM1.Text
                            If chkGSM1.Checked Then
                                XMLSET.Tables(0).Rows(idx).Item("GSM1Ara") = "True"
                            Else
                                XMLSET.Tables(0).Rows(idx).Item("GSM1Ara") = "False"
                            End If
                            XMLSET.Tables(0).Rows(idx).Item("GSM2no") = txtGSM2.Text
                            If chkGSM2.Checked Then
                                XMLSET.Tables(0).Rows(idx).Item("GSM2Ara") = "True"
                            Else
                                XMLSET.Tables(0).Rows(idx).Item("GSM2Ara") = "False"
                            End If
                            XMLSET.Tables(0).Rows(idx).Item("GSM3no") = txtGSM3.Text
                            If chkGSM3.Checked Then
                                XMLSET.Tables(0).Rows(idx).Item("GSM3Ara") = "True"
                            Else
                                XMLSET.Tables(0).Rows(idx).Item("GSM3Ara") = "False"
                            End If

                        End If
                    Next
                End If

                ' The whole data set is written back, which replaces the file on disk with the
                ' edited copy.
                XMLSET.WriteXml(Application.StartupPath & "\BASELIST.xml")
                grpChanges.Visible = False
                ' The list is cleared before listele refills it, so the list never holds duplicate
                ' entries. The Tags that secilen refers to are rebuilt from the saved file.
                lstNoktalar.Items.Clear()

                listele()
                MsgBox(LocRM.GetString("strModemUpdated"))
                XMLSET.Clear()
                XMLSET = Nothing
            Else
                MsgBox(LocRM.GetString("strModemFillAll"))
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the edit panel without writing anything, so the edits typed into it are simply
    ''' abandoned.
    ''' </summary>
    Private Sub btnIptal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIptal.Click
        grpChanges.Visible = False
    End Sub


    ''' <summary>
    ''' Each tick adds one to receiveModemTimeOut. ReceiveAlarm measures every wait as a difference
    ''' between this counter and ilerlePointer, so the timer's interval sets the real length of each
    ''' step.
    ''' </summary>
    Private Sub tmrReceiveAlarmModem_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReceiveAlarmModem.Tick
        receiveModemTimeOut += 1

        ReceiveAlarm()
    End Sub

    ''' <summary>
    ''' Runs one step of the incoming-alarm sequence per call: log the alarm, send a command frame,
    ''' stop the serial timers, text the alarm to the site's numbers, then hang up and reset.
    ''' stepstate names the step due next. ilerlePointer holds the counter value at which the last
    ''' step finished, and each step waits a fixed number of ticks after it. The five ticks of state
    ''' 1 through 5 need 9, 1, 1, 2 and 1 ticks in turn.
    ''' </summary>
    Public Sub ReceiveAlarm()

        Dim pointer As Integer

        Dim ayBugun As String = ""
        Dim saatBugun As String
        Dim gunBugun As String
        Dim yilBugun As String
        Dim arananIndis As Integer
        Dim dakikaBugun As String
        Dim buffReceive As System.Data.DataSet
        Dim mydoc As XmlDocument
        Dim childnode As XmlNode
        Dim mynode As XmlElement


        Dim timeNode As XmlNode
        Dim idx As Integer
        Dim cksm2 As Byte


        Dim modemAyarlari As System.Data.DataSet
        Dim rowSiteID As String

        ' With audible warning on, txtStatus alternates between red and white each tick because
        ' the counter's parity flips. Step 5 and the no-carrier branch set it back to black.
        If mainSettings.chkAudibleWarning.Checked Then
            Select Case receiveModemTimeOut Mod 2
                Case 0
                    txtStatus.BackColor = Color.Red
                Case 1
                    txtStatus.BackColor = Color.White
            End Select
        End If

        Try
            Debug.WriteLine("tmrReceiveAlarmModem")
            ' Only state 0 calls downloadSITE_ID. No line in this method moves state 0 to state 1,
            ' so that change must happen outside it.
            If stepstate = 0 Then
                downloadSITE_ID()
            End If
            ' For these three device types the site ID is 20 bytes of eepromBuf527, at indices 289
            ' through 308. They are converted to text and trimmed, and this runs again on every
            ' tick.
            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                For i As Integer = 0 To 19
                    SITE_IDefinitions(i) = eepromBuf527((289 + i))
                Next
                SIID = ConvertUnicodeBytesToString(SITE_IDefinitions)
                SIID = SIID.Trim()
            End If

            ' Step 1 fires nine ticks after ilerlePointer. It appends the alarm to the daily log
            ' file in Reports\INCOMING.
            If (receiveModemTimeOut - ilerlePointer) = 9 And stepstate = 1 Then

                gunBugun = Now.Day.ToString
                ayBugun = Now.Month.ToString
                yilBugun = Now.Year.ToString
                ' The day, month, hour and minute are padded to two digits, so the file name sorts
                ' by date. Day 5, for example, becomes "05". A four-digit year is never padded.
                If gunBugun.Length = 1 Then
                    gunBugun = "0" & gunBugun
                End If
                If ayBugun.Length = 1 Then
                    ayBugun = "0" & ayBugun
                End If
                If yilBugun.Length = 1 Then
                    yilBugun = "0" & yilBugun
                End If
                saatBugun = Now.Hour.ToString
                dakikaBugun = Now.Minute.ToString
                If saatBugun.Length = 1 Then
                    saatBugun = "0" & saatBugun
                End If
                If dakikaBugun.Length = 1 Then
                    dakikaBugun = "0" & dakikaBugun
                End If

                buffReceive = New System.Data.DataSet
                mydoc = New XmlDocument
                mydoc.Load(Application.StartupPath & "\RECEIVE.xml")

                If SIID <> "" Then
                    SIID = SIID.Trim()
                End If

                ' A new daily file starts from the RECEIVE.xml template with an entry id of 1,
                ' since pointer is 0. If the file already exists, the Else branch finds its
                ' highest id and jumps back here to append with that id plus one.
                If System.IO.File.Exists(Application.StartupPath & "\Reports\INCOMING\RECEIVE" & yilBugun & ayBugun & gunBugun & ".xml") = False Then
over:
                    mynode = mydoc.CreateElement("cdata")
                    ' pointer is the highest id found, so existing ids 1, 2 and 4 give a new id of
                    ' 5.
                    mynode.SetAttribute("id", pointer + 1)

                    childnode = mydoc.CreateNode("element", "siteId", "")
                    ' An empty site ID or alarm text is replaced by the localized empty-data
                    ' string. The replacement lasts after this step, so the SMS text in step 4
                    ' uses it as well.
                    If SIID = "" Then
                        SIID = LocRM.GetString("strEmptyData")
                    End If

                    childnode.InnerText = SIID
                    mynode.AppendChild(childnode)


                    timeNode = mydoc.CreateNode("element", "time", "")
                    timeNode.InnerText = saatBugun & ":" & dakikaBugun
                    mynode.AppendChild(timeNode)

                    childnode = mydoc.CreateNode("element", "alarmData", "")
                    If alarmString = "" Then
                        alarmString = LocRM.GetString("strEmptyData")
                    End If
                    childnode.InnerText = alarmString
                    mynode.AppendChild(childnode)

                    mydoc.DocumentElement.AppendChild(mynode)
                    ' The template copy is saved under the daily name, which creates the file that
                    ' later alarms on the same day append to.
                    mydoc.Save(Application.StartupPath & "\Reports\INCOMING\RECEIVE" & yilBugun & ayBugun & gunBugun & ".xml")
                    WriteMessage(SIID & "  " & saatBugun & ":" & dakikaBugun & "    " & alarmString, True)
                Else
                    buffReceive.ReadXml(Application.StartupPath & "\Reports\INCOMING\RECEIVE" & yilBugun & ayBugun & gunBugun & ".xml")
                    ' If the existing file has no rows, nothing is appended or shown, and the
                    ' sequence still moves on to step 2.
                    If buffReceive.Tables(0).Rows.Count > 0 Then

                        For idx = 0 To buffReceive.Tables(0).Rows.Count - 1
                            ' The >= comparison picks up the largest id in the file, whatever
                            ' order the entries are in.
                            If buffReceive.Tables(0).Rows(idx).Item("id") >= pointer Then
                                pointer = buffReceive.Tables(0).Rows(idx).Item("id")
                            End If
                        Next

                        ' The existing daily file replaces the template in mydoc, so the GoTo
                        ' appends to that file and the save keeps its earlier entries.
                        mydoc.Load(Application.StartupPath & "\Reports\INCOMING\RECEIVE" & yilBugun & ayBugun & gunBugun & ".xml")

                        buffReceive.Clear()
                        buffReceive = Nothing
                        GoTo over
                    End If
                End If

                ' Marking the step done here starts the one-tick wait before step 2.
                ilerlePointer = receiveModemTimeOut
                stepstate = 2
            End If

            ' Step 2 sends a seven-byte frame one byte at a time: SOM, 1, 255, 253, 3, 130, and
            ' then a checksum.
            If (receiveModemTimeOut - ilerlePointer) = 1 And stepstate = 2 Then

                Dim cmnd() As Byte
                Dim cmnd1 As Byte
                Dim cmnd2 As Byte
                Dim cmnd3 As Byte
                Dim fnss As Byte
                Dim cmnd4 As Byte
                Dim sumss As Integer

                ReDim cmnd(8)
                cmnd1 = SOM
                cmnd2 = 1
                cmnd3 = 255
                fnss = 253
                cmnd4 = 3
                cmnd(0) = 130

                ' With Option Strict Off, each Byte is turned into text and parsed back as an
                ' integer, so sumss is the plain decimal sum of the first six frame bytes.
                sumss = Long.Parse(cmnd1, Globalization.NumberStyles.Integer) + cmnd2 + Long.Parse(cmnd3, Globalization.NumberStyles.Integer) + Long.Parse(fnss, Globalization.NumberStyles.Integer) + Long.Parse(cmnd4, Globalization.NumberStyles.Integer)

                sumss = sumss + cmnd(0)

                ' Because every byte is at most 255, sumss lies between 642 and 897. Its hex form
                ' therefore always has three digits, and Substring(1, 2) keeps the low byte. With
                ' a start byte of 0, sumss is 642, or &H282, which gives &H82, or 130.
                If sumss > 255 Then
                    cksm2 = CByte(CLng("&H" & Hex(sumss).Substring(1, 2)))
                Else
                    cksm2 = CByte(Long.Parse(sumss, Globalization.NumberStyles.HexNumber))
                End If

                sendData(cmnd1)
                sendData(cmnd2)
                sendData(cmnd3)
                sendData(fnss)

                sendData(cmnd4)
                sendData(cmnd(0))
                sendData(cksm2)

                ' message_sent is cleared once the whole frame has been handed to sendData.
                message_sent = False
                ilerlePointer = receiveModemTimeOut
                stepstate = 3
            End If


            ' Step 3 stops both serial polling timers. This keeps them from reading the port while
            ' step 4 writes modem commands on it.
            If (receiveModemTimeOut - ilerlePointer) = 1 And stepstate = 3 Then
                tmrRS232.Stop()

                tmrRecieveData.Stop()

                tmrRS232.Enabled = False

                tmrRecieveData.Enabled = False
                ilerlePointer = receiveModemTimeOut
                stepstate = 4

            End If


            ' Step 4 runs two ticks after step 3. It looks up the site's row in BASELIST.xml and
            ' texts the alarm to each of the three numbers whose flag is on.
            If (receiveModemTimeOut - ilerlePointer) = 2 And stepstate = 4 Then
                modemAyarlari = New System.Data.DataSet
                modemAyarlari.ReadXml(Application.StartupPath & "\BASELIST.xml")

                If modemAyarlari.Tables(0).Rows.Count > 0 Then
                    ' The single-row and many-row branches behave the same way. arananIndis ends
                    ' as the index of the first row whose siteID equals SIID once double quotes
                    ' are trimmed from both. The value -50 marks that no row matched or the table
                    ' is empty, and then no message is sent.
                    If modemAyarlari.Tables(0).Rows.Count = 1 Then
                        rowSiteID = modemAyarlari.Tables(0).Rows(0).Item("siteID").ToString
                        SIID = SIID.Trim(""""c)
                        rowSiteID = rowSiteID.Trim(""""c)
                        If StrComp(rowSiteID, SIID) = 0 Then
                            arananIndis = 0
                        Else
                            arananIndis = -50
                        End If
                    ElseIf modemAyarlari.Tables(0).Rows.Count > 1 Then
                        For idx = 0 To modemAyarlari.Tables(0).Rows.Count - 1
                            rowSiteID = modemAyarlari.Tables(0).Rows(idx).Item("siteID").ToString
                            SIID = SIID.Trim(""""c)
                            rowSiteID = rowSiteID.Trim(""""c)
                            If StrComp(rowSiteID, SIID) = 0 Then
                                arananIndis = idx
                                Exit For
                            Else
                                arananIndis = -50
                            End If
                        Next
                    End If
                Else
                    arananIndis = -50
                End If

                ' These characters are trimmed only from the two ends of the site ID in the
                ' message text, never from its middle.
                Dim SI() As Char = {" "c, ","c, "@"c, "."c, "^"c}

                If arananIndis <> -50 Then
                    ' "+++" followed by a pause puts the modem back into command mode, and ATH0
                    ' then hangs up the data call. The sleeps give the modem time to respond,
                    ' because no replies are read here.
                    If useSameGSM = 1 Then  ' SERI/RS232
                        SerialPortOne.Write("+++")

                        System.Threading.Thread.Sleep(3500)
                        SerialPortOne.Write("ATH0" & Chr(13))
                        System.Threading.Thread.Sleep(1500)
                        ' AT+CMGF=1 selects SMS text mode and AT+CMGS names the recipient. Chr(26)
                        ' (Ctrl-Z) closes the body and submits the message. In the body, a
                        ' carriage return follows each comma of the alarm text.
                        If modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM1Ara") = "True" Then
                            SerialPortOne.Write("AT+CMGF=1" & Chr(13))
                            System.Threading.Thread.Sleep(500)
                            SerialPortOne.Write("AT+CMGS=" + modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM1no") + Chr(13))
                            System.Threading.Thread.Sleep(1300)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            SerialPortOne.Write(LocRM.GetString("strGeneratorAlarm") & Chr(13) & ReplaceTR(SIID.Trim(SI)) & Chr(13) & Replace(ReplaceTR(alarmString), ",", "," & Chr(13)) & LocRM.GetString("strAlarmEnd") & Chr(26))
                            System.Threading.Thread.Sleep(4600)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        End If
                        If modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM2Ara") = "True" Then
                            SerialPortOne.Write("AT+CMGF=1" & Chr(13))
                            System.Threading.Thread.Sleep(500)
                            SerialPortOne.Write("AT+CMGS=" + modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM2no") + Chr(13))
                            System.Threading.Thread.Sleep(1300)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            SerialPortOne.Write(LocRM.GetString("strGeneratorAlarm") & Chr(13) & ReplaceTR(SIID.Trim(SI)) & Chr(13) & Replace(ReplaceTR(alarmString), ",", "," & Chr(13)) & LocRM.GetString("strAlarmEnd") & Chr(26))
                            System.Threading.Thread.Sleep(4600)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        End If
                        If modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM3Ara") = "True" Then
                            SerialPortOne.Write("AT+CMGF=1" & Chr(13))
                            System.Threading.Thread.Sleep(500)
                            SerialPortOne.Write("AT+CMGS=" + modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM3no") + Chr(13))
                            System.Threading.Thread.Sleep(1300)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            SerialPortOne.Write(LocRM.GetString("strGeneratorAlarm") & Chr(13) & ReplaceTR(SIID.Trim(SI)) & Chr(13) & Replace(ReplaceTR(alarmString), ",", "," & Chr(13)) & LocRM.GetString("strAlarmEnd") & Chr(26))
                            System.Threading.Thread.Sleep(2600)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        End If

                    ElseIf useSameGSM = 2 Then 'MODEM
                        SerialPortOne.Write("+++")
                        System.Threading.Thread.Sleep(3500)
                        SerialPortOne.Write("ATH0" & Chr(13))
                        System.Threading.Thread.Sleep(1500)
                        If modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM1Ara") = "True" And arananIndis <> -50 Then
                            SerialPortTwo.Write("AT+CMGF=1" & Chr(13))
                            System.Threading.Thread.Sleep(500)
                            SerialPortTwo.Write("AT+CMGS=" + modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM1no") + Chr(13))
                            System.Threading.Thread.Sleep(1300)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            SerialPortTwo.Write(LocRM.GetString("strGeneratorAlarm") & Chr(13) & ReplaceTR(SIID.Trim(SI)) & Chr(13) & Replace(ReplaceTR(alarmString), ",", "," & Chr(13)) & LocRM.GetString("strAlarmEnd") & Chr(26))
                            System.Threading.Thread.Sleep(4600)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        End If
                        If modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM2Ara") = "True" And arananIndis <> -50 Then
                            SerialPortTwo.Write("AT+CMGF=1" & Chr(13))
                            System.Threading.Thread.Sleep(500)
                            SerialPortTwo.Write("AT+CMGS=" + modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM2no") + Chr(13))
                            System.Threading.Thread.Sleep(1300)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            SerialPortTwo.Write(LocRM.GetString("strGeneratorAlarm") & Chr(13) & ReplaceTR(SIID.Trim(SI)) & Chr(13) & Replace(ReplaceTR(alarmString), ",", "," & Chr(13)) & LocRM.GetString("strAlarmEnd") & Chr(26))
                            System.Threading.Thread.Sleep(4600)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        End If
                        If modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM3Ara") = "True" And arananIndis <> -50 Then
                            SerialPortTwo.Write("AT+CMGF=1" & Chr(13))
                            System.Threading.Thread.Sleep(500)
                            SerialPortTwo.Write("AT+CMGS=" + modemAyarlari.Tables(0).Rows(arananIndis).Item("GSM3no") + Chr(13))
                            System.Threading.Thread.Sleep(1300)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            SerialPortTwo.Write(LocRM.GetString("strGeneratorAlarm") & Chr(13) & ReplaceTR(SIID.Trim(SI)) & Chr(13) & Replace(ReplaceTR(alarmString), ",", "," & Chr(13)) & LocRM.GetString("strAlarmEnd") & Chr(26))
                            System.Threading.Thread.Sleep(2600)
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        End If
                    End If
                End If

                ' The step finishes even when no site matched, so the sequence always reaches step
                ' 5.
                modemAyarlari.Clear()
                modemAyarlari = Nothing
                ilerlePointer = receiveModemTimeOut
                stepstate = 5
            End If

            ' Step 5 clears the call flags and the alarm text and stops this timer. It then calls
            ' closeNokta and restarts tmrInternetModem. Zeroing the counter, ilerlePointer and
            ' stepstate lets the next ring start again from state 0.
            If (receiveModemTimeOut - ilerlePointer) = 1 And stepstate = 5 Then

                modemAcildi = False
                comAcildi = False

                alarmString = ""
                ringDetected = False

                receiveModemTimeOut = 0

                tmrReceiveAlarmModem.Stop()
                tmrReceiveAlarmModem.Enabled = False


                closeNokta()

                tmrInternetModem.Enabled = True
                tmrInternetModem.Start()

                txtStatus.BackColor = Color.Black
                ilerlePointer = 0
                stepstate = 0
            End If

            ' This check runs on every tick, whatever step is current. It closes any open gauge
            ' form and zeroes the counter. stepstate and ilerlePointer keep their values.
            If modemNoCarrier Then
                If (Not IsNothing(gaugeForm)) Then
                    gaugeForm.WindowState = FormWindowState.Normal
                    gaugeForm.Close()
                End If
                receiveModemTimeOut = 0

                WriteMessage("NO CARRIER LINE", True)

                WriteMessage(LocRM.GetString("strModemFail"), True)
                sbpStatus.Text = LocRM.GetString("strModemFail")

                modemNoCarrier = False
                ringDetected = False
                txtStatus.BackColor = Color.Black
            End If

        Catch ex As Exception
            ' A step that fails goes on to the last step, which hangs up and ends the call.
            ilerlePointer = receiveModemTimeOut
            stepstate = 5
        End Try

    End Sub

    ''' <summary>
    ''' Runs on each tmrLogXML elapsed event, but only while the report file exists. It shrinks the
    ''' file with reduceReportFileSize for as long as it is larger than maxDataSize, and then calls
    ''' logData once.
    ''' </summary>
    Private Sub tmrLogXML_Elapsed1(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrLogXML.Elapsed

        If System.IO.File.Exists(reportFile) Then
            Dim info As FileInfo
            While True
                ' A fresh FileInfo is built on each pass so that the length reflects the file
                ' after the last reduction. A FileInfo reused from an earlier pass might still
                ' report the old size.
                info = New FileInfo(reportFile)
                If info.Length > maxDataSize Then
                    Call reduceReportFileSize()
                Else
                    Call logData()
                    Exit While
                End If
            End While
            info = Nothing
        End If
    End Sub

End Class
