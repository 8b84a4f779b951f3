' Keeps a device's gauge and parameter database in step with a newer definitions file and drives
' the connection, disconnection and parameter-transfer commands of the main window. The database
' update merges two XML files as text into a temporary file, rebuilds the parameters block from
' both files' DataSet views, and then swaps the result in, keeping a ".old" backup. Connection
' handlers enable and disable the controls and timers together, and closeConnection returns them
' all to the disconnected state. Parameter writes set partNo and endPart ranges by model, reset
' the timers, then send and wait for each transfer in turn. Status messages are written only while
' GaugeAcik is False.
Imports Microsoft.Win32
Imports System.IO
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text merge writes the temp file, more text is appended, the parameter block is spliced
    ''' in, two fields are re-encoded, and only then are the files swapped. Any exception skips the
    ''' rest and puts its message in txtStatus.
    ''' </summary>
    Private Sub updateGaugeParameters(ByVal fileToUpdate As String)
        Dim fileTempWritingName = "Temp\temp.xml"
        ' The paths are relative to the current directory; "Temp" and "TEMP" name the same folder
        ' on Windows' case-insensitive file system.
        Dim newDefinitionsFile = "TEMP\J89Y01A.xml"
        ' For fileToUpdate "db.xml" the backup becomes "db.xml.old".
        Dim oldFileName As String = fileToUpdate & ".old"
        Try
            ' Without a new definitions file nothing is read, written or reported.
            If Not File.Exists(newDefinitionsFile) Then Exit Sub
            If Not GaugeAcik Then txtStatus.Text = "Database is being updated" & vbNewLine & txtStatus.Text

            ' File.OpenWrite does not truncate, so a longer leftover temp file would keep its old
            ' tail after the new text; deleting it first prevents that.
            If File.Exists(fileTempWritingName) Then
                File.Delete(fileTempWritingName)
            End If

            Dim gaugeDefReader As New StreamReader(newDefinitionsFile)
            Dim dbReader As New StreamReader(fileToUpdate)
            Dim tempStream As Stream = File.OpenWrite(fileTempWritingName)
            Dim fileWriter As New StreamWriter(tempStream)

            Dim readLine As String = ""
            Dim dbLine As String = ""
            Dim tempLine As String = ""

            ' Both readers normally advance together, one line each. While a gauge found only in
            ' the new file is buffered, just the new file advances, so the local file waits at its
            ' current line until the two line up again.
            readLine = gaugeDefReader.ReadLine()
            dbLine = dbReader.ReadLine()


            Dim copyThisGauge As Boolean = False
            Dim collectingNewGauge As Boolean = False
            While readLine IsNot Nothing

                readLine = readLine.Trim()

                ' The merge stops at the new file's "<parameters>" line; the parameters and
                ' everything after them are rebuilt in the later steps from DataSet reads.
                If readLine = "<parameters>" Then
                    Exit While
                End If

                ' Once the local file runs out, dbLine becomes "" so that the comparisons and
                ' writes below still work.
                If IsNothing(dbLine) = False Then dbLine = dbLine.Trim() Else dbLine = ""

                ' Inside a matched gauge the local line is written, which keeps local settings;
                ' while collectingNewGauge is set the new file's line is written instead. At the
                ' closing tag the flags are cleared first, so that line comes from the local file.
                If copyThisGauge Then

                    If gaugeEnd(readLine) Then
                        copyThisGauge = False
                        If collectingNewGauge Then collectingNewGauge = False
                    End If

                    If collectingNewGauge Then
                        fileWriter.WriteLine(readLine)
                    Else
                        fileWriter.WriteLine(dbLine)
                    End If

                    readLine = gaugeDefReader.ReadLine()
                    dbLine = dbReader.ReadLine()

                Else

                    ' Handles either an opening gauge line or any line of a gauge that is still
                    ' being collected from the new file.
                    If gaugeBeginning(readLine) = True Or collectingNewGauge Then
                        ' readLine: new database
                        ' dbLine: current local database, this is the one we want to replace with readLine

                        If readLine = dbLine Then
                            copyThisGauge = True

                            ' When the local file has run out during collection, the empty line is
                            ' not written.
                            If collectingNewGauge = False Or dbLine <> "" Then fileWriter.WriteLine(dbLine)

                            readLine = gaugeDefReader.ReadLine()
                            dbLine = dbReader.ReadLine()

                        Else

                            ' Check if new database has the gauge which is not in the local database
                            If gaugeEnd(readLine) Then

                                If tempLine <> "" Then
                                    tempLine = tempLine & vbNewLine & readLine
                                Else
                                    tempLine = tempLine & readLine
                                End If

                                If collectingNewGauge Then collectingNewGauge = False
                                fileWriter.WriteLine(tempLine)
                                tempLine = ""
                                readLine = gaugeDefReader.ReadLine()

                            Else

                                If tempLine <> "" Then
                                    tempLine = tempLine & vbNewLine & readLine
                                Else
                                    tempLine = tempLine & readLine
                                End If

                                readLine = gaugeDefReader.ReadLine()

                                collectingNewGauge = True

                            End If

                        End If

                    Else

                        ' Lines between gauges come from the local file; "</gauges>" and blank
                        ' lines are dropped because the closing tag comes from the text appended
                        ' below.
                        If dbLine <> "</gauges>" And dbLine <> "" Then
                            fileWriter.WriteLine(dbLine)
                        End If

                        readLine = gaugeDefReader.ReadLine()
                        dbLine = dbReader.ReadLine()

                    End If

                End If

            End While

            ' Closing the writer flushes the temp file, so it is complete before it is read back
            ' whole.
            gaugeDefReader.Close()
            dbReader.Close()
            fileWriter.Close()

            '----------------------------------------------------------------------------------------------------------------------
            Dim reader1 As StreamReader = File.OpenText(newDefinitionsFile)
            Dim allGaugesInNewDatabase As String = reader1.ReadToEnd()
            reader1.Close()

            Dim reader2 As StreamReader = File.OpenText(fileTempWritingName)
            Dim allCurrentGauges As String = reader2.ReadToEnd()
            reader2.Close()

            Dim locationOfParameterString As Long = 0
            Dim locationOfParameterStringEnd As Long = 0
            ' CreateText truncates the temp file, which is why its text was first read into
            ' allCurrentGauges.
            Dim writer As StreamWriter = File.CreateText(fileTempWritingName)

            ' InStr is 1-based and returns 0 when the text is absent; 9 is the length of
            ' "</gauges>".
            locationOfParameterString = InStr(allGaugesInNewDatabase, "<alarmdefinitions>")
            locationOfParameterStringEnd = InStr(allGaugesInNewDatabase, "</gauges>") + 9

            ' If the new file has no "<alarmdefinitions>", only the closing tag is appended, so
            ' the later Replace finds no tag to put the parameters in front of.
            If locationOfParameterString > 0 Then
                allCurrentGauges += Mid(allGaugesInNewDatabase, locationOfParameterString, locationOfParameterStringEnd)
            Else
                allCurrentGauges += "</gauges>"
            End If

            writer.Write(allCurrentGauges)
            writer.Flush()
            writer.Close()

            '----------------------------------------------------------------------------------------------------------------------
            Dim params(1000) As String
            Dim paramLocTemp(1000) As String
            Dim counter As Integer
            For counter = 0 To UBound(params)
                params(counter) = ""
            Next counter
            For counter = 0 To UBound(paramLocTemp)
                paramLocTemp(counter) = ""
            Next counter

            Dim ds As DataSet = New DataSet()
            ds.ReadXml(newDefinitionsFile)
            Dim objDataTable As DataTable = ds.Tables("parameters")
            Dim strFilter As String = ""
            ' An empty filter selects every row.
            Dim rows() As DataRow = objDataTable.Select(strFilter)

            If rows.Length >= 1 Then

                For Each row As DataRow In rows

                    ' Every row writes the same indexes, so with several rows the last row's
                    ' values remain.
                    For counter = 0 To row.Table.Columns.Count - 1

                        ' After the loop, UBound(params) equals the column count minus one; for
                        ' example, 45 columns give UBound 44.
                        ReDim Preserve params(counter)
                        ' Values of these two columns go through getDecrypted here and through
                        ' getEncrypted after the rebuilt file is parsed again below.
                        If row.Table.Columns(counter).ColumnName = "networkpassword" Or row.Table.Columns(counter).ColumnName = "companyid" Then
                            params(counter) = "<" & row.Table.Columns(counter).ColumnName & ">" & getDecrypted(row.Item(counter)) & "</" & row.Table.Columns(counter).ColumnName & ">"
                        Else
                            params(counter) = "<" & row.Table.Columns(counter).ColumnName & ">" & row.Item(counter) & "</" & row.Table.Columns(counter).ColumnName & ">"
                        End If

                    Next

                Next

            End If

            ds.Clear()
            ds = Nothing

            '----------------------------------------------------------------------------------------------------------------------
            Dim ds2 As DataSet = New DataSet()
            ds2.ReadXml(fileToUpdate)

            ' Throws into the Catch if the local file has no "parameters" table, because Select is
            ' then called on Nothing.
            Dim objDataTable2 As DataTable = ds2.Tables("parameters")
            Dim rows2() As DataRow = objDataTable2.Select(strFilter)

            If rows2.Length >= 1 Then
                counter = 0
                For Each row As DataRow In rows2
                    For counter = 0 To row.Table.Columns.Count - 1
                        ReDim Preserve paramLocTemp(counter)
                        If row.Table.Columns(counter).ColumnName = "networkpassword" Or row.Table.Columns(counter).ColumnName = "companyid" Then
                            paramLocTemp(counter) = "<" & row.Table.Columns(counter).ColumnName & ">" & getDecrypted(row.Item(counter)) & "</" & row.Table.Columns(counter).ColumnName & ">"
                        Else
                            paramLocTemp(counter) = "<" & row.Table.Columns(counter).ColumnName & ">" & row.Item(counter) & "</" & row.Table.Columns(counter).ColumnName & ">"
                        End If

                    Next

                Next
            End If

            ds2.Clear()
            ds2 = Nothing

            '----------------------------------------------------------------------------------------------------------------------
            Dim finalStringOfNewParameters As String = ""

            ' Columns are paired by position, not by name. Local values fill the indexes both
            ' files have, then the new file adds its extra columns. Example: local 40 columns
            ' (UBound 39), new 45 (UBound 44): indexes 0–39 come from the local file and 40–44
            ' from the new one. With as many columns in both, all values are the local ones. If
            ' the new file has fewer columns than the local one, the list stays empty.
            If UBound(params) >= UBound(paramLocTemp) Then

                For counter = LBound(params) To UBound(paramLocTemp)
                    If finalStringOfNewParameters <> "" Then
                        finalStringOfNewParameters += vbNewLine
                    End If
                    finalStringOfNewParameters += paramLocTemp(counter)
                Next

                For counter = UBound(paramLocTemp) + 1 To UBound(params)
                    If finalStringOfNewParameters <> "" Then
                        finalStringOfNewParameters += vbNewLine
                    End If
                    finalStringOfNewParameters += params(counter)
                Next

            End If

            ' This block replaces the "<alarmdefinitions>" tag, so the parameters sit just before
            ' the alarm definitions, and the tag is written again at the block's end.
            finalStringOfNewParameters = "<parameters>" & vbNewLine & finalStringOfNewParameters & vbNewLine & "</parameters>" & vbNewLine & "<alarmdefinitions>"

            '----------------------------------------------------------------------------------------------------------------------
            reader2 = File.OpenText(fileTempWritingName)
            allCurrentGauges = reader2.ReadToEnd()
            reader2.Close()

            writer = File.CreateText(fileTempWritingName)
            ' Replace changes every occurrence of the tag in the text, not just the first.
            allCurrentGauges = Replace(allCurrentGauges, "<alarmdefinitions>", finalStringOfNewParameters)
            writer.Write(allCurrentGauges)
            writer.Flush()
            writer.Close()

            '-----------------------------------------------------------------------------------------------------------------------
            ' write encrypted version of network password and company id to the properties database file
            Dim ds3 As DataSet = New DataSet()
            ' The rebuilt text must now parse as XML, or the Catch reports the error and the files
            ' are not swapped.
            ds3.ReadXml(fileTempWritingName)

            Dim objDataTable3 As DataTable = ds3.Tables("parameters")
            Dim strFilter3 As String = ""
            Dim rows3() As DataRow = objDataTable3.Select(strFilter3)

            If rows3.Length >= 1 Then

                ' Only the first row's two fields are passed to getEncrypted.
                Dim row As DataRow = rows3(0)

                row("networkpassword") = getEncrypted(row("networkpassword"))
                row("companyid") = getEncrypted(row("companyid"))

                ds3.AcceptChanges()
                ' WriteXml rewrites the temp file from the DataSet, so the final layout is the
                ' DataSet's serialization rather than the hand-built text.
                ds3.WriteXml(fileTempWritingName)

            End If

            ds3.Clear()
            ds3 = Nothing

            ' Delete the old file and move current database file to the old one !!!
            If File.Exists(oldFileName) Then
                File.Delete(oldFileName)
            End If
            File.Move(fileToUpdate, oldFileName)
            File.Move(fileTempWritingName, fileToUpdate)

            If Not GaugeAcik Then txtStatus.Text = "Database update finished!" & vbNewLine & txtStatus.Text

        Catch Excp As Exception

            If Not GaugeAcik Then txtStatus.Text = "Invalid parameter set in updateGaugeParameters: " & Excp.Message

        End Try
    End Sub

    ''' <summary>
    ''' The return value stays at its default of False when the text is absent; gaugeEnd below works
    ''' the same way.
    ''' </summary>
    Private Function gaugeBeginning(ByVal lineRead As String) As Boolean
        If InStr(lineRead, "<gauge name=") > 0 Then
            gaugeBeginning = True
        End If
    End Function

    Private Function gaugeEnd(ByVal lineRead As String) As Boolean
        If InStr(lineRead, "</gauge>") > 0 Then
            gaugeEnd = True
        End If
    End Function

    ''' <summary>
    ''' Returns "0" (the integer 0 converted to the String return type) when the file is absent.
    ''' Otherwise returns the "version" value of the last row in the DataSet's second table (index
    ''' 1). The filter "1=1" selects all rows.
    ''' </summary>
    Private Function getNewDatabaseVersion() As String
        Try

            getNewDatabaseVersion = 0
            Dim ds2 As DataSet = New DataSet()

            If File.Exists("Temp\J89Y01A.xml") Then

                ds2.ReadXml("Temp\J89Y01A.xml")

                Dim objDataTable2 As DataTable = ds2.Tables(1)
                Dim strFilter2 As String = "1=1"
                Dim rows2() As DataRow = objDataTable2.Select(strFilter2)

                If rows2.Length >= 1 Then

                    Dim row As DataRow
                    For Each row In rows2
                        getNewDatabaseVersion = row.Item("version")
                    Next
                End If

                ds2.Clear()
                ds2 = Nothing

            End If

        Catch Excp As Exception

            If Not GaugeAcik Then txtStatus.Text = "Invalid parameter set in getNewDatabaseVersion" & Excp.Message

        End Try
    End Function

    ''' <summary>
    ''' Writes swVersion2 with commas changed to dots into the "version" column of every row of the
    ''' second table; for example, "1,2,3" is stored as "1.2.3".
    ''' </summary>
    Private Sub updateSWVersion()
        Dim ds As DataSet = New DataSet()
        Try
            Dim cnt As Integer
            If File.Exists(Application.StartupPath & "\J33Y01A.xml") Then

                cnt = 0
                ' Leaves as soon as the file still exists after a read; otherwise it sleeps 100 ms
                ' and repeats, giving up once cnt passes 5.
                Do While (1)
                    ds.ReadXml(Application.StartupPath & "\J33Y01A.xml")
                    If File.Exists(Application.StartupPath & "\J33Y01A.xml") Then Exit Do
                    Thread.Sleep(100)
                    cnt += 1
                    If cnt > 5 Then Exit Do
                Loop

                Dim objDataTable As DataTable = ds.Tables(1)
                Dim strFilter As String = "1=1"
                Dim rows() As DataRow = objDataTable.Select(strFilter)
                If rows.Length >= 1 Then
                    Dim row As DataRow
                    For Each row In rows
                        row("version") = Replace(swVersion2, ",", ".")
                    Next
                    ds.AcceptChanges()
                    ds.WriteXml(Application.StartupPath & "\J33Y01A.xml")
                End If
                ds.Clear()
                ds = Nothing
            End If

        Catch Excp As Exception

            If Not GaugeAcik Then txtStatus.Text = "XML Error, invalid parameter set in updateSWVersion: " & Excp.Message

        End Try
    End Sub


    ''' <summary>
    ''' Nothing is sent unless a device is connected.
    ''' </summary>
    Private Sub btnWritetoDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWritetoDevice.Click
        If isDeviceConnected = True Then
            writeParameters()
        End If
    End Sub

    ''' <summary>
    ''' The port is closed before the form closes.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        closePort()
        Me.Close()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        Dim about_win As New frmAbout()
        about_win.ShowDialog()
    End Sub

    ''' <summary>
    ''' The branch depends on the connection type. The local path records "s_con" in a writable HKLM
    ''' key, which must already exist because OpenSubKey returns Nothing otherwise. The modem paths
    ''' set the receive interval before the port opens.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        If Not GaugeAcik Then txtStatus.Text = ""
        If btnLocal.Checked = True Then
            openPort()
            btnConnect.Enabled = False
            btnDisconnect.Enabled = True
            btnLocal.Enabled = True
            btnModem.Enabled = False
            btnGPRS.Enabled = False
            btnLandMod.Enabled = False
            btnStartSoftware.Enabled = True
            Thread.Sleep(100)
            Dim regKeySerialOptions As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\NORBETEC\DKG307", True)
            regKeySerialOptions.SetValue("s_con", True)
            regKeySerialOptions.Close()
            grpDownload.Enabled = True
        ElseIf btnModem.Checked = True Or btnGPRS.Checked = True Or btnLandMod.Checked = True Then
            ' Land-modem connections poll every 1000 ms, the other modem types every 100 ms.
            tmrRecieveData.Interval = 100
            If btnLandMod.Checked Then
                tmrRecieveData.Interval = 1000
            End If
            openPort()
            btnConnect.Enabled = False
            btnDisconnect.Enabled = True
            btnLocal.Enabled = False
            btnModem.Enabled = True
            btnGPRS.Enabled = True
            btnLandMod.Enabled = True
            sbpComNo.Text = LocRM.GetString("strConnected") & " : " & tempItemDataPort.Name
            btnConnect.Enabled = False
            btnDisconnect.Enabled = True
            btnLocal.Enabled = False
            btnModem.Enabled = True
            btnGPRS.Enabled = True
            btnLandMod.Enabled = True
        End If
        txtDevName.Text = "DKG " & chooseDevice
        txtCom.Text = "Port: " & tempItemDataPort.Name
        ' For this model, the last part is downloaded and the port text is replaced by the serial,
        ' for example SerialLetter 65 and PASS.Value 1234 giving "A-1234".
        If chooseDevice = "307m" Then
            downloadLastPart()
            txtCom.Text = " Gen. S/N:  " & Chr(SerialLetter) & "-" & PASS.Value.ToString
        End If

    End Sub

    ''' <summary>
    ''' With modemAcildi False, the connection is closed and the modem counters are reset; a local
    ''' connection then also ends the application with saveOptions False. With modemAcildi True, the
    ''' modem first gets the AT escape "+++", a 6-second pause on the UI thread and the hang-up
    ''' command "ATH0" ended by a carriage return.
    ''' </summary>
    Private Sub btnDisconnect_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        If Not modemAcildi Then
            closeConnection()
            tmrReceiveSendModem.Stop()
            tmrReceiveSendModem.Enabled = False
            modemTimeout = 0
            modemSayaci = 0
            modemSayaciMantiksal = False
            modemAcildi = False
            comAcildi = False
            If btnModem.Checked Or btnGPRS.Checked Or btnLandMod.Checked Then
                grpModem.Enabled = True
                txtMainTel.Enabled = True
                btnCall.Enabled = True
            End If
            If btnLocal.Checked = True Then
                saveOptions = False
                Me.Close()
                Application.Exit()
            End If
        Else
            SerialPortOne.Write("+++")
            Log("+++" & vbNewLine)
            Thread.Sleep(6000)
            SerialPortOne.Write("ATH0" & Chr(13))
            Log("ATH0" & vbNewLine)
            closeConnection()
            tmrReceiveSendModem.Stop()
            modemAcildi = False
            txtStatus.Text = LocRM.GetString("strModemDisconnect")
            Log(LocRM.GetString("strModemDisconnect") & vbNewLine)
            modemTimeout = 0
            modemSayaci = 0
            modemSayaciMantiksal = False
            modemAcildi = False
            comAcildi = False
            If btnModem.Checked Or btnGPRS.Checked Or btnLandMod.Checked Then
                grpModem.Enabled = True
                txtMainTel.Enabled = True
                btnCall.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the buttons, the progress bar and the serial timers to the disconnected state and
    ''' starts tmrInternetModem.
    ''' </summary>
    Private Sub closeConnection()
        closePort()
        tmrRecieveData.Enabled = False
        ProgressBar1.Value = 0
        btnDisconnect.Enabled = False
        btnConnect.Enabled = True
        grpModem.Enabled = False
        btnLocal.Enabled = True
        btnModem.Enabled = True
        btnGPRS.Enabled = True
        btnLandMod.Enabled = True
        btnStartSoftware.Enabled = False
        tmrRS232.Stop()
        tmrRS232.Enabled = False
        tmrInternetModem.Enabled = True
        tmrInternetModem.Start()
    End Sub
    ''' <summary>
    ''' Compares only the ToString text of the active form's parent form with that of the two form
    ''' classes. It needs an active form that has a parent form; otherwise ToString is called on
    ''' Nothing and throws.
    ''' </summary>
    Function Exists() As Boolean
        If (Form.ActiveForm.ParentForm.ToString = frmParameters.ToString) Or (Form.ActiveForm.ParentForm.ToString = frmShowGauges.ToString) Then
            Exists = True
        Else
            Exists = False
        End If
    End Function


    Private Sub btnGaugeConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGaugeConfig.Click
        Dim gaugeConfigWin As New frmGaugeSettings()
        gaugeConfigWin.ShowDialog()
    End Sub

    Private Sub btnGaugeSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGaugeSelection.Click

        Dim gaugeSelectWin As New frmGaugeSelect()
        gaugeSelectWin.ShowDialog()

    End Sub

    Private Sub btnParamSettings2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParamSettings2.Click
        showParameterWindow()
    End Sub

    ''' <summary>
    ''' btnParamSettings2 stays disabled until showParameterWindow enables it again after its dialog
    ''' closes.
    ''' </summary>
    Public Sub downloadParam()
        btnParamSettings2.Enabled = False
        If isDeviceConnected = True Then
            downloadParameters()
        End If
    End Sub

    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        chartForm = New frmReportSelect
        chartForm.ShowDialog()
    End Sub

    Private Sub btGaugePositioning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGaugePositioning.Click

        ' showGaugesInDesignMode is True only while the form is constructed and shown, then
        ' cleared, so only code running in that window sees it.
        If isGaugeFromOpen = False Then
            showGaugesInDesignMode = True

            Dim gaugeDesignForm As New frmShowGauges
            gaugeDesignForm.Visible = True
            showGaugesInDesignMode = False
            gaugeForm = gaugeDesignForm

        End If


    End Sub

    Private Sub btnProgramSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProgramSettings.Click
        Dim settingsWin As New frmSettings
        settingsWin.ShowDialog()
        ' saveOptions is read after the dialog closes; when it is True, mainForm is closed.
        If saveOptions = True Then
            mainForm.Close()
        End If
    End Sub
    Private Sub btnStopServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        disconnectFromWebServer()
    End Sub

    Private Sub btnStartServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        connectToWebServer()
    End Sub
    Private Sub btnStartSoftware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartSoftware.Click
        System.GC.Collect()
        ' From here on, every status message gated by Not GaugeAcik in this class is suppressed.
        GaugeAcik = True
        If isGaugeFromOpen = False Then
            showGaugesInDesignMode = False
            Dim gaugeDesignForm As New frmShowGauges
            gaugeDesignForm.Visible = True
            gaugeForm = gaugeDesignForm
            updateGaugeValues(gaugeDesignForm)
            gaugeDesignForm = Nothing
        End If
    End Sub
    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("DKG307.HLP")
    End Sub
    ''' <summary>
    ''' Re-reads the file size until it is at most maxDataSize, so the handler returns only once
    ''' that holds.
    ''' </summary>
    Private Sub tmrLogXML_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        If (File.Exists(reportFile)) Then
            Dim info As New FileInfo(reportFile)
            While (info.Length > maxDataSize)
                info = New FileInfo(reportFile)
            End While
            info = Nothing
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' EEPROM_MSG is written to a fixed path on drive C; any error is dropped.
        SaveTextToFile(EEPROM_MSG, "C:\eeprom.txt", "")
    End Sub

    ''' <summary>
    ''' Returns "" when the file cannot be read and places the message in the ByRef ErrInfo.
    ''' </summary>
    Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        Dim objReader As StreamReader
        Dim strContents As String = ""
        Try
            objReader = New StreamReader(FullPath)
            strContents = objReader.ReadToEnd()

            objReader.Close()
        Catch ex As Exception
            ErrInfo = ex.Message
        End Try
        Return strContents
    End Function

    ''' <summary>
    ''' Returns False on failure; ErrInfo is ByVal, so the caller gets only that result and not the
    ''' message.
    ''' </summary>
    Function SaveTextToFile(ByVal strData As String, _
    ByVal FullPath As String, _
    Optional ByVal ErrInfo As String = "") As Boolean
        Dim bAns = False
        Dim objWriter As StreamWriter
        Try
            objWriter = New StreamWriter(FullPath)
            objWriter.Write(strData)
            objWriter.Close()

            bAns = True
        Catch ex As Exception
            ErrInfo = ex.Message
        End Try
        Return bAns
    End Function
    ''' <summary>
    ''' Stops both polling timers, sets intervals by model and connection, pauses 100 ms and
    ''' restarts them, three times (i = 0 to 2). The models 527, 537 and 547 use 50/200 ms locally
    ''' and 200/200 ms otherwise; land modem uses 100/400 ms; all other cases use 50/200 ms.
    ''' </summary>
    Public Sub resetReadTimers()
        Dim i As Integer = 0
        Do While i <= 2
            tmrRecieveData.Stop()
            tmrRS232.Stop()
            tmrRecieveData.Enabled = False
            tmrRS232.Enabled = False

            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then

                If btnLocal.Checked = True Then
                    tmrRecieveData.Interval = 50
                    tmrRS232.Interval = 200
                Else
                    tmrRecieveData.Interval = 200
                    tmrRS232.Interval = 200
                End If

            ElseIf btnLandMod.Checked = True Then

                tmrRecieveData.Interval = 100
                tmrRS232.Interval = 400

            Else

                tmrRecieveData.Interval = 50
                tmrRS232.Interval = 200

            End If


            Thread.Sleep(100)
            tmrRecieveData.Enabled = True
            tmrRS232.Enabled = True
            tmrRecieveData.Start()
            tmrRS232.Start()
            i = i + 1
        Loop
    End Sub
    ''' <summary>
    ''' Same three-pass restart as resetReadTimers, with write intervals of 200/200 ms for models
    ''' 527, 537 and 547 and 200/1000 ms for the others.
    ''' </summary>
    Public Sub resetWriteTimers()
        Dim i As Integer = 0
        Do While i <= 2
            tmrRecieveData.Stop()
            tmrRS232.Stop()
            tmrRecieveData.Enabled = False
            tmrRS232.Enabled = False
            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                tmrRecieveData.Interval = 200
                tmrRS232.Interval = 200
            Else
                tmrRecieveData.Interval = 200
                tmrRS232.Interval = 1000
            End If

            Thread.Sleep(100)
            tmrRecieveData.Enabled = True
            tmrRS232.Enabled = True
            tmrRecieveData.Start()
            tmrRS232.Start()
            i = i + 1
        Loop
    End Sub
    ''' <summary>
    ''' Sets modemAcildi True, which makes btnDisconnect take its modem hang-up path.
    ''' </summary>
    Public Sub writeParameters()
        modemAcildi = True
        resetWriteTimers()

        startTim = instantTmr()

        ' Each transfer resets downloadSta, failCnt and totalFail, sends the request and blocks in
        ' waitUntilDownloadComplete before the next starts. With modified hours it is one range,
        ' 2–64 or 5–32. Otherwise it is 2–5 followed by 6–64 for models 527, 537 and 547, or 6–32
        ' alone for the others.
        If parameterHoursModified = True Then

            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                partNo = 2
                endPart = 64
            Else
                partNo = 5
                endPart = 32
            End If

            downloadSta = 3
            failCnt = 0
            totalFail = 0
            sendMessage51()
            message_sent = True
            waitUntilDownloadComplete()
            parameterHoursModified = False

        Else

            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                partNo = 2
                endPart = 5

            Else

                partNo = 6
                endPart = 32
            End If
            downloadSta = 3
            failCnt = 0
            totalFail = 0
            sendMessage51()
            message_sent = True
            waitUntilDownloadComplete()

            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                partNo = 6
                endPart = 64
                downloadSta = 3
                failCnt = 0
                totalFail = 0
                sendMessage51()
                message_sent = True
                waitUntilDownloadComplete()
            End If

        End If

    End Sub

    Private Sub showParameterWindow()
        If chooseDevice = "547" Then

            paramWindow547 = New frmParameters547
            paramWindow547.ShowDialog()

        Else

            paramWindow = New frmParameters
            paramWindow.ShowDialog()

        End If

        btnParamSettings2.Enabled = True

        ' Only one flag set means one action; both or neither set does nothing. The flags are
        ' cleared afterwards, so each dialog decides only its own save.
        If saveParametersToDevice And Not saveParametersToFile Then

            saveToDevice()

        ElseIf Not saveParametersToDevice And saveParametersToFile Then

            If saveToFile() Then
                MsgBox(LocRM.GetString("strMainSaved"))
            Else
                MsgBox(LocRM.GetString("strMainNotSaved"))
            End If

        End If
        saveParametersToDevice = False
        saveParametersToFile = False

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        downloadCalib()
    End Sub

    ''' <summary>
    ''' Sends flashCommand as a memory-write message and returns "1" regardless of the send.
    ''' </summary>
    Function updateStatus(ByVal flashCommand As String, ByVal flashArgs As String) As String
        SendMessage(messageTypes.message_307_memory_write, flashCommand)
        Return "1"
    End Function
End Class
