' Loads and saves the program's settings through settings.ini in the startup folder, and keeps a
' log file open for appending. On load, the form fills both port lists with the serial ports on
' the machine. getProgramParameters then trims or creates the log, opens it once per process
' behind the OpenLog flag, and sets each control from the ini values. Saving requires a device,
' both ports and a language. updateProgramParameters then writes the controls back, reloads the
' settings variables from the file and marks the chosen language in the registry. Results such as
' saveOptions, chooseDevice and useSameGSM go into variables declared outside this class.
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.Win32.Registry
Imports System.Windows.Forms
Imports System.Timers
Public Class frmSettings

    ''' <summary>
    ''' Set from the selected combo box entries in updateProgramParameters; the languages one is
    ''' also reused as the loop variable when the registry values are written.
    ''' </summary>
    Dim itemDataLanguages As Mylist
    Dim itemDataPort As Mylist
    Dim fsLog As FileStream
    Dim sLog As StreamWriter
    ''' <summary>
    ''' A relative name, so it resolves against the current working directory, while settings.ini is
    ''' built from Application.StartupPath.
    ''' </summary>
    Private Const LOG_FILE As String = "J89WXML.LOG"


    ''' <summary>
    ''' saveOptions starts False and only updateProgramParameters sets it True, so closing without a
    ''' successful save leaves it False.
    ''' </summary>
    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        saveOptions = False

        Dim index1 As Integer
        Dim portNames() As String = IO.Ports.SerialPort.GetPortNames()
        Dim index2 As Integer
        Dim port As String
        Dim gsmPort As String


        ' Each entry keeps its position as ItemData, so the first port found gets "0", the next
        ' "1", and so on.
        For Each port In portNames
            cmbComPort.Items.Add(New Mylist(port, CStr(index1)))
            index1 = index1 + 1
        Next


        For Each gsmPort In portNames
            cmbGSMport.Items.Add(New Mylist(gsmPort, CStr(index2)))
            index2 = index2 + 1
        Next

        ' This must run after both port lists are filled, because it selects the stored ports by
        ' matching against the list entries.
        Call getProgramParameters()

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        dlgOpen.Filter = "WAV " + LocRM.GetString("strFiles") + "(*.WAV)|*.wav"

        dlgOpen.ShowDialog()

        ' An empty FileName leaves the text box unchanged.
        If dlgOpen.FileName <> "" Then
            txtSoundFile.Text = dlgOpen.FileName
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' This is set True before validation, so it stays True even when the message box below
        ' stops the save.
        saveContinue = True
        If cmbDevice.Text <> "" Then
            If cmbDevice.Text.Contains("207") Then
                chooseDevice = "207"
            End If
            If cmbDevice.Text.Contains("217") Then
                chooseDevice = "217"
            End If

            If cmbDevice.Text.Contains("307") Then
                chooseDevice = "307"
            End If
            If cmbDevice.Text.Contains("317") Then
                chooseDevice = "317"
            End If
            ' The checks run in order and a later match overrides an earlier one. "307m" also
            ' contains "307", so its check must stay after the "307" check. Contains is
            ' case-sensitive.
            If cmbDevice.Text.Contains("307m") Then
                chooseDevice = "307m"
            End If
            If cmbDevice.Text.Contains("507") Then
                chooseDevice = "507"
            End If
            If cmbDevice.Text.Contains("517") Then
                chooseDevice = "517"
            End If
            If cmbDevice.Text.Contains("527") Then
                chooseDevice = "527"
            End If
            If cmbDevice.Text.Contains("537") Then
                chooseDevice = "537"
            End If
            If cmbDevice.Text.Contains("547") Then
                chooseDevice = "547"
            End If
        End If

        ' This only checks that the text is not empty; updateProgramParameters still indexes by
        ' SelectedIndex, and a failure there is reported by its own handler.
        If cmbDevice.Text <> "" And cmbComPort.Text <> "" And cmbGSMport.Text <> "" And cmbLanguages.Text <> "" Then
            updateProgramParameters()
            Me.Close()
        Else
            MsgBox(LocRM.GetString("strChoosePorts"), MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub chkAudibleWarning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAudibleWarning.CheckedChanged

        If chkAudibleWarning.Checked Then
            txtSoundFile.Enabled = True
            lblSoundFile.Enabled = True
            cmdBrowse.Enabled = True
        Else
            txtSoundFile.Enabled = False
            lblSoundFile.Enabled = False
            cmdBrowse.Enabled = False
        End If

    End Sub

    Private Sub updateProgramParameters()
        Dim ini As IniFile
        Dim i As Integer
        Dim regkey As Microsoft.Win32.RegistryKey

        ' The ini keys written here are the same ones getProgramParameters reads on the next load.
        ini = New IniFile(Application.StartupPath & "\settings.ini")

        Try
            ' A SelectedIndex of -1 throws here; the Catch shows the message and saveOptions stays
            ' False.
            itemDataPort = cmbComPort.Items.Item(cmbComPort.SelectedIndex)
            itemDataLanguages = cmbLanguages.Items.Item(cmbLanguages.SelectedIndex)

            ini.WriteString("Settings", "maxdatasize", txtMaxDataSize.Text)
            ini.WriteString("Settings", "autoadjust", chkAutoAdjust.Checked)
            ini.WriteString("Settings", "audible", chkAudibleWarning.Checked)
            ini.WriteString("Settings", "soundfile", txtSoundFile.Text)
            ini.WriteString("Settings", "language", itemDataLanguages.ItemData)
            ' Only the number part of the port name is stored, and the load code prefixes "COM"
            ' again, so "COM3" round-trips as "3".
            ini.WriteString("Settings", "serialport", ExtractNumbers(cmbComPort.Text))
            ini.WriteString("Settings", "GSMserialport", ExtractNumbers(cmbGSMport.Text))
            ' The first checked box wins, in the order 1, 2, 3. If none is checked, the existing
            ' GSMseriBagli value is left as it was.
            If chkSameGSM.Checked Then
                ini.WriteString("Settings", "GSMseriBagli", "1")
            ElseIf chkGSM.Checked Then
                ini.WriteString("Settings", "GSMseriBagli", "2")
            ElseIf chkGSMnone.Checked Then
                ini.WriteString("Settings", "GSMseriBagli", "3")
            End If
            ini.WriteString("Settings", "choosedDevice", cmbDevice.Text)

            ' The shared variables are refreshed from the file just written, so they hold the
            ' stored text. wakeup, webserver, updatetime and internetupdate are read but not
            ' written by this form.
            wakeUp = ini.GetString("Settings", "wakeup", "")
            maxDataSize = ini.GetString("Settings", "maxdatasize", "")
            autoAdjust = ini.GetString("Settings", "autoadjust", "")
            audibleWarning = ini.GetString("Settings", "audible", "")
            soundFile = ini.GetString("Settings", "soundfile", "")
            language = ini.GetString("Settings", "language", "")
            serialport = ini.GetString("Settings", "serialport", "")
            webServer = ini.GetString("Settings", "webserver", "")
            updateTime = ini.GetString("Settings", "updatetime", "")
            internetUpdate = ini.GetString("Settings", "internetupdate", "")

            ' OpenSubKey returns Nothing when the key is missing, and the first SetValue call then
            ' throws into the Catch.
            regkey = LocalMachine.OpenSubKey("SOFTWARE\NORBETEC\DKG307", True)

            ' Each language gets a boolean value "l_" plus its abbreviation. Only the selected
            ' index gets True; with three languages and the second selected, the values are False,
            ' True, False.
            For i = 0 To cmbLanguages.Items.Count - 1
                itemDataLanguages = cmbLanguages.Items.Item(i)
                regkey.SetValue("l_" & itemDataLanguages.ItemData, (i = cmbLanguages.SelectedIndex))
            Next

            ' Reached only when every write above succeeded.
            saveOptions = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Sub

    Private Sub openLogFile()
        ' FileMode.Open needs the file to exist; getProgramParameters creates it before calling
        ' this.
        fsLog = New FileStream(LOG_FILE, FileMode.Open)
        sLog = New StreamWriter(fsLog)
    End Sub

    Public Sub closeLogFile()
        ' Closing the FileStream is enough because every Log call flushes the writer first.
        fsLog.Close()
    End Sub

    Public Sub Log(ByVal data As String)

        ' Each write seeks to the end first so it appends after any existing content, and the
        ' flush makes each entry reach the file at once.
        sLog.BaseStream.Seek(0, SeekOrigin.End)
        sLog.Write(data)
        sLog.Flush()
    End Sub

    ''' <summary>
    ''' Appends a line break as a separator between runs.
    ''' </summary>
    Private Sub Log(ByVal data As String, ByVal lineFeed As Boolean)
        sLog.BaseStream.Seek(0, SeekOrigin.End)
        sLog.WriteLine(vbCrLf)
        sLog.Flush()
    End Sub


    Private Sub getProgramParameters()

        Dim ini As IniFile
        Dim i, GSMseriBagliLast As Integer
        Dim languageList(), languageDisplayList() As String
        Dim logFI As FileInfo

        ' On any exception the rest of the loading is skipped, and the ports message is shown with
        ' the exception text.
        ini = New IniFile(Application.StartupPath & "\settings.ini")

        Try

            If Not File.Exists(LOG_FILE) Then
                Dim fs As FileStream = File.Create(LOG_FILE)
                fs.Close()
            Else
                logFI = New FileInfo(LOG_FILE)
                'If the log file has grown too large then reduce file size
                If logFI.Length >= (maxDataSize * 0.04) Then
                    Call reduceLogFileSize()
                End If
                logFI = Nothing
            End If


            ' OpenLog lives outside this form, so opening the form again reuses the already opened
            ' log instead of opening the file a second time.
            If OpenLog = False Then
                Call openLogFile()
                Call Log("", True)
                OpenLog = True
            End If


            chkWakeUp.Checked = ini.GetString("Settings", "wakeup", "")
            txtMaxDataSize.Text = ini.GetString("Settings", "maxdatasize", "")
            chkAutoAdjust.Checked = ini.GetString("Settings", "autoadjust", "")
            chkAudibleWarning.Checked = ini.GetString("Settings", "audible", "")
            txtSoundFile.Text = ini.GetString("Settings", "soundfile", "")
            txtSoundFile.SelectAll()
            languageDisplayList = Split(ini.GetString("Settings", "languages", ""), ",")
            languageList = Split(ini.GetString("Settings", "abb_languages", ""), ",")
            language = ini.GetString("Settings", "language", "")

            ' The two comma separated lists are paired by index. If abb_languages has fewer
            ' entries than languages, the index throws and loading stops in the Catch.
            For i = 0 To UBound(languageDisplayList)
                cmbLanguages.Items.Add(New Mylist(languageDisplayList(i), languageList(i)))
                If languageList(i) = language Then
                    cmbLanguages.SelectedIndex = i
                End If
            Next

            For i = 0 To cmbComPort.Items.Count - 1
                If cmbComPort.Items(i).ToString <> "" Then
                    ' A stored value of 3 selects the entry whose text is "COM3". If no entry
                    ' matches, the selection stays unset.
                    If cmbComPort.Items(i).ToString = "COM" & ini.GetString("Settings", "serialport", "") Then
                        cmbComPort.SelectedIndex = i
                        Exit For
                    End If
                End If
            Next


            For i = 0 To cmbGSMport.Items.Count - 1
                If cmbGSMport.Items(i).ToString <> "" Then
                    If cmbGSMport.Items(i).ToString = "COM" & ini.GetString("Settings", "GSMserialport", "") Then
                        cmbGSMport.SelectedIndex = i
                        Exit For
                    End If
                End If
            Next

            ' An empty or non-numeric value throws here, so the device and the useSameGSM value
            ' below are then not loaded.
            GSMseriBagliLast = Convert.ToInt32(ini.GetString("Settings", "GSMseriBagli", ""))

            If GSMseriBagliLast = 1 Then
                chkSameGSM.Checked = True
            ElseIf GSMseriBagliLast = 2 Then
                chkGSM.Checked = True
            ElseIf GSMseriBagliLast = 3 Then
                chkGSMnone.Checked = True
            End If

            cmbDevice.Text = ini.GetString("Settings", "choosedDevice", "")

            ' This uses the same override order as cmdSave_Click, so "307m" must stay after "307".
            If cmbDevice.Text <> "" Then
                If cmbDevice.Text.Contains("207") Then
                    chooseDevice = "207"
                End If
                If cmbDevice.Text.Contains("217") Then
                    chooseDevice = "217"
                End If

                If cmbDevice.Text.Contains("307") Then
                    chooseDevice = "307"
                End If
                If cmbDevice.Text.Contains("317") Then
                    chooseDevice = "317"
                End If
                If cmbDevice.Text.Contains("307m") Then
                    chooseDevice = "307m"
                End If
                If cmbDevice.Text.Contains("507") Then
                    chooseDevice = "507"
                End If
                If cmbDevice.Text.Contains("517") Then
                    chooseDevice = "517"
                End If
                If cmbDevice.Text.Contains("527") Then
                    chooseDevice = "527"
                End If
                If cmbDevice.Text.Contains("537") Then
                    chooseDevice = "537"
                End If
                If cmbDevice.Text.Contains("547") Then
                    chooseDevice = "547"
                End If
            End If

            ' These string-to-number comparisons are safe at this point, because the
            ' Convert.ToInt32 above has already passed. This repeats the checkbox choice and also
            ' sets useSameGSM.
            If ini.GetString("Settings", "GSMseriBagli", "") = 1 Then
                chkSameGSM.Checked = True
                useSameGSM = 1
            ElseIf ini.GetString("Settings", "GSMseriBagli", "") = 2 Then
                chkGSM.Checked = True
                useSameGSM = 2
            ElseIf ini.GetString("Settings", "GSMseriBagli", "") = 3 Then
                chkGSMnone.Checked = True
                useSameGSM = 3
            End If


        Catch ex As Exception
            MsgBox(LocRM.GetString("strChoosePorts") + "   " + ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Sub

    Private Sub reduceLogFileSize()
        Try
            Dim filePath As String = LOG_FILE

            Dim content As String = String.Empty
            Dim sectionLength As Integer = 0
            Dim startPositionOfTheRemoval As Integer = 0


            ' Reads the current file content.

            Dim sr As TextReader = File.OpenText(filePath)
            content = sr.ReadToEnd()
            sr.Close()


            ' Finds the position in the file, from what point the removal
            ' must be done.

            If (content.Length Mod 2) = 0 Then
                ' Drops about the first half of the text. For a length of 10, sectionLength is 4
                ' and the last 6 characters are kept; for a length of 11, it is 5, which also
                ' keeps 6.
                sectionLength = CType(((content.Length / 2) - 1), Integer)
            End If

            If (content.Length Mod 2) = 1 Then
                sectionLength = CType((((content.Length + 1) / 2) - 1), Integer)
            End If

            startPositionOfTheRemoval = content.Length - sectionLength
            ' The second Substring argument is a count, and Length minus the start index reaches
            ' exactly to the end.
            content = content.Substring(sectionLength, startPositionOfTheRemoval)

            ' Finds the next line feed and deletes all content up to it. The goal
            ' is to have a complete line of the log at the top of the file if 
            ' the previous operation left a partial line at the beginning.

            sectionLength = content.IndexOf(vbCrLf)
            ' The kept text starts at the CRLF itself. If there is no CRLF, IndexOf gives -1 and
            ' Substring throws; the empty Catch then leaves the file unchanged.
            startPositionOfTheRemoval = content.Length - sectionLength
            content = content.Substring(sectionLength, startPositionOfTheRemoval)

            ' Writes the new content back in the file.

            Dim sw As TextWriter = File.CreateText(filePath)
            sw.Write(content)
            sw.Flush()
            sw.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbComPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbComPort.SelectedIndexChanged
        ' Stores the chosen entry in a variable outside this class as soon as the selection
        ' changes, before any save.
        tempItemDataPort = cmbComPort.Items.Item(cmbComPort.SelectedIndex)
    End Sub

End Class
