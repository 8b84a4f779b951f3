' Handles the parameter form's menu commands: loading a .prm file into an EEPROM buffer, reading
' parameters through the main form, copying the on-screen values back before the form closes for
' saving, and writing a text report of the tab pages either to a printer or to a file opened in
' Notepad. The load and read paths both set the menu items from isDeviceConnected, call
' checkPassword to set the show flags, and refresh the controls through initComponents. The load
' path also calls getParameters first. The save handlers only copy values back, set the
' saveParametersTo... flags and close the form, so the actual write is done by whichever code
' reads those flags afterwards. The report routines walk each tab page's Controls collection in
' order and count the matching controls, so every parameter number in the report depends on the
' order in which the controls were added to each tab.
Partial Public Class frmParameters
    Inherits System.Windows.Forms.Form

    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Each of these display flags is set to True by checkPassword before initComponents runs.
    ''' </summary>
    Private showPGMParam As Boolean
    Private showFactoryParam As Boolean
    Private showStringParam As Boolean
    Private showSensorParam As Boolean
    Private showOperatingParam As Boolean
    Private showInputRelayParam As Boolean
    Private showWeeklySchedule As Boolean
    ''' <summary>
    ''' Loads a user-chosen .prm file into the EEPROM buffer. downloaded and parameterHoursModified
    ''' are cleared first, and downloaded is set to True only as the last step, so it stays False if
    ''' the user cancels or any step throws.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        'Open PRM paramteres File
        Try
            parameterHoursModified = False
            downloaded = False
            Dim filename As String = ""
            Dim strFileParts() As String
            ' The device menu items stay disabled until the file has loaded and the connection
            ' state has been checked below.
            MenuItem2.Enabled = False
            dlgOpen.Filter = "PRM " & LocRM.GetString("strFiles") & "(*.prm)|*.prm"
            dlgOpen.FileName = ""
            dlgOpen.ShowDialog()
            filename = dlgOpen.FileName()
            ' Cancelling the dialog leaves FileName empty, so the handler returns with downloaded
            ' False and MenuItem2 still disabled.
            If filename = "" Then Exit Sub
            Dim i As Short
            Dim eepromBufFile() As Byte

            eepromBufFile = My.Computer.FileSystem.ReadAllBytes(filename) 'Read complete file into byte array

            ' Devices "527", "537" and "547" use eepromBuf527 and formatEEPROMMessage527, and
            ' every other chooseDevice value uses eepromBuf. Only as many bytes as the target
            ' buffer holds are copied, starting at offset 0, and any extra bytes in the file are
            ' ignored. A file shorter than the buffer makes the indexing throw, and the Catch then
            ' shows the error and closes the form.
            If chooseDevice <> "527" And chooseDevice <> "537" And chooseDevice <> "547" Then

                ' UBound returns the last index, so a buffer with last index 255 receives bytes 0
                ' through 255 of the file.
                For i = 0 To UBound(eepromBuf)
                    eepromBuf(i) = eepromBufFile(i)
                    Debug.Write(i)

                Next

                formatEEPROMMessage()
            Else
                For i = 0 To UBound(eepromBuf527)
                    eepromBuf527(i) = eepromBufFile(i)
                    Debug.Write(i)
                Next
                formatEEPROMMessage527()
            End If

            strFileParts = filename.Split("\"c)
            mainForm.btnWritetoDevice.Text = "Write " & vbCrLf
            mainForm.btnWritetoDevice.Text &= "'" & strFileParts(strFileParts.Length - 1) & "'" & vbCrLf
            mainForm.btnWritetoDevice.Text &= "  parameters to device"
            checkPassword()
            ' The device commands are offered only while a device is connected. MenuItem6 is
            ' enabled below in either case, because a loaded file can always be copied back for
            ' saving.
            If isDeviceConnected = True Then
                MenuItem5.Enabled = True
                MenuItem2.Enabled = True
            Else
                MenuItem5.Enabled = False
                MenuItem2.Enabled = False
            End If
            MenuItem6.Enabled = True
            ' getParameters runs before initComponents, so the controls are initialised after the
            ' parameters have been taken from the freshly filled buffer.
            getParameters()
            initComponents()
            downloaded = True
        Catch ex As Exception
            ' The message includes the exception text and stack trace. The form is then closed so
            ' that the partly loaded state is not shown.
            MsgBox(LocRM.GetString("paramReadFailFile") & " " & ex.Message & " " & ex.StackTrace)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the parameters through mainForm.downloadParam and then sets the menu and button state
    ''' for writing them back.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim readParm As String
        'Read parameters from device

        If chooseDevice = "547" Then
            readParm = make8BitString(Steady2)
        Else
            readParm = make8BitString(LED2)
        End If

        '  Send message to unit
        mainForm.downloadParam()
        ' MenuItem2 is first disabled here and then set according to isDeviceConnected at the end
        ' of the handler.
        MenuItem2.Enabled = False
        parameterHoursModified = False
        MenuItem5.Enabled = True
        MenuItem6.Enabled = True 'restore values to the screen menu
        MenuItem2.Enabled = False
        checkPassword()
        mainForm.btnWritetoDevice.Text = "Write back" & vbCrLf
        mainForm.btnWritetoDevice.Text &= "'read parameters'" & vbCrLf
        mainForm.btnWritetoDevice.Text &= "to device"
        ' initComponents refreshes the controls only when the device is connected. Otherwise the
        ' user is warned and the form closes.
        If isDeviceConnected = True Then
            MenuItem2.Enabled = True
            initComponents()
        Else
            MenuItem2.Enabled = False
            MsgBox(LocRM.GetString("errNotConnected"), MsgBoxStyle.Exclamation)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Copies the on-screen values back into the buffer, using the same device grouping as the load
    ''' handler, then marks the data to be saved to a file without Save As and closes the form. If
    ''' the restore throws, the three flags keep their earlier values and the form still closes
    ''' after the message.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        'restore values to the screen menu
        Try
            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                restoreParameters527()
            Else
                restoreParameters307()
            End If
            ' This handler and MenuItem14 set the same flags except saveAsParametersToFile, which
            ' is False here and True there.
            saveParametersToDevice = False
            saveParametersToFile = True
            saveAsParametersToFile = False
            Me.Close()
        Catch ex As Exception
            MsgBox(LocRM.GetString("paramWriteFailFile"))
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same as the file save handler (saveToFile asks for the file name), and also marks Save As.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        ' As in MenuItem6, an exception in the restore step skips the flag settings, so nothing is
        ' marked for saving, and the form still closes.
        Try
            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                restoreParameters527()
            Else
                restoreParameters307()
            End If
            saveParametersToDevice = False
            saveParametersToFile = True
            saveAsParametersToFile = True
            Me.Close()
        Catch ex As Exception
            MsgBox(LocRM.GetString("paramWriteFailFile"))
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without touching the save flags.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Sets all seven display flags to True with no condition, so every parameter group is always
    ''' enabled for display.
    ''' </summary>
    Private Sub checkPassword()
        showPGMParam = True
        showFactoryParam = True
        showStringParam = True
        showSensorParam = True
        showOperatingParam = True
        showInputRelayParam = True
        showWeeklySchedule = True

    End Sub
    ''' <summary>
    ''' Builds the whole report as a single string and sends it to the printer chosen in a print
    ''' dialog. The sections come in this order: factory configuration from the text boxes on
    ''' TabPage1, the weekly schedule from the combo boxes on TabPage3, input and relay definitions
    ''' from the combo boxes on TabPage2, and the sensor tables from the text boxes on TabPage4.
    ''' Nothing is sent if the dialog is cancelled.
    ''' </summary>
    Private Sub sendToPrinter()
        Dim printString As String
        Dim strHoursON, strMinOFF As String
        Dim ctlCount As Integer = 0
        Dim paramNo As Integer
        Dim ctl As Control
        Dim Cbo As ComboBox
        Dim paramIndex As Integer
        Dim strMinON As String
        Dim panelNum As Integer
        Dim strHoursOFF As String
        ' print start 'Factory Configuration
        printString = "************************************************************"
        printString = printString & vbCrLf & LocRM.GetString("strPrintGenParam")
        printString = printString & vbCrLf & "************************************************************"
        printString = printString & vbCrLf & vbCrLf & "************************************************************"
        printString = printString & vbCrLf & LocRM.GetString("strPrintFactoryConfig")
        printString = printString & vbCrLf & "************************************************************"

        ctlCount = 0
        For Each ctl In TabPage1.Controls
            ' The type is matched by its exact full name, so controls of classes derived from
            ' TextBox are skipped.
            If ctl.GetType().ToString() = "System.Windows.Forms.TextBox" Then
                ' Val converts whatever ExtractNumbers returns from the control's name into the
                ' index used to look up the label in programs.
                paramNo = Val(ExtractNumbers(ctl.Name))
                ' The label is padded with dots or cut to exactly 30 characters, then followed by
                ' a tab and the value.
                printString &= vbCrLf & formatParameterLabel(programs(paramNo), 30) & vbTab & ctl.Text
            End If
        Next
        ctlCount = 0
        panelNum = 0
        strHoursON = ""
        strMinON = ""
        strHoursOFF = ""
        strMinOFF = ""
        For Each ctl In TabPage3.Controls
            If ctl.GetType().ToString() = "System.Windows.Forms.ComboBox" Then
                Cbo = CType(ctl, ComboBox)
                ' The section header is written only once, before the first schedule combo box.
                If ctlCount = 0 Then
                    printString &= vbCrLf & vbCrLf & "************************************************************"
                    printString = printString & vbCrLf & LocRM.GetString("strPrintWeeklyOp")
                    printString &= vbCrLf & "************************************************************"
                End If

                ' Schedule combo boxes come in groups of four: on hour, on minute, off hour,
                ' off minute.
                If ctlCount Mod 4 = 0 Then
                    strHoursON = Cbo.Text
                    ' A lone "0" is widened to "00" so the hour and minute fields stay two
                    ' characters wide.
                    If strHoursON = "0" Then strHoursON = "00"

                ElseIf ctlCount Mod 4 = 1 Then
                    strMinON = Cbo.Text
                    If strMinON = "0" Then strMinON = "00"

                ElseIf ctlCount Mod 4 = 2 Then
                    strHoursOFF = Cbo.Text
                    If strHoursOFF = "0" Then strHoursOFF = "00"

                ElseIf ctlCount Mod 4 = 3 Then
                    strMinOFF = Cbo.Text
                    If strMinOFF = "0" Then strMinOFF = "00"

                End If
                ' ON is written after the second box of a group and OFF after the fourth, each
                ' taking the next number from 51. paramIndex starts at the Integer default of
                ' 0, so the first group prints 51 ON and 52 OFF, and the second prints 53 and 54.
                If ctlCount Mod 4 = 1 Then
                    ' The label is cut to 10 characters, so a longer hour:minute text loses its end.
                    printString &= vbCrLf & formatParameterLabel(51 + paramIndex & ":" & strHoursON & ":" & strMinON, 10, " ") & " ON"
                    panelNum += 1
                    paramIndex += 1
                ElseIf ctlCount Mod 4 = 3 Then
                    printString &= vbCrLf & formatParameterLabel(51 + paramIndex & ":" & strHoursOFF & ":" & strMinOFF, 10, " ") & " OFF"
                    panelNum += 1
                    paramIndex += 1
                End If
                ' ctlCount counts only combo boxes, so other controls on the tab do not shift the
                ' group-of-four positions.
                ctlCount += 1

            End If
        Next
        ctlCount = 0
        paramIndex = 0

        ' On TabPage2, combo boxes 0 to 47 form eight input definitions of six fields each. Every
        ' combo box from position 48 on is a relay definition.
        For Each ctl In TabPage2.Controls
            paramIndex = 0
            If (ctl.GetType().ToString() = "System.Windows.Forms.ComboBox") Then
                Cbo = CType(ctl, ComboBox)
                If ctlCount <= 47 Then
                    If ctlCount = 0 Then
                        printString &= vbCrLf & vbCrLf & "************************************************************"
                        printString = printString & vbCrLf & LocRM.GetString("strPrintInDef")
                        printString &= vbCrLf & "************************************************************"
                    End If
                    Dim fieldDesc() As String
                    Dim cboFieldOrderNumbers() As String
                    ' Both resource strings are split on commas. fieldDesc is indexed by group
                    ' (ctlCount \ 6, values 0 to 7), and cboFieldOrderNumbers by ctlCount Mod 6 +
                    ' 1 (values 1 to 6), so element 0 of the field list is never printed.
                    fieldDesc = Split(LocRM.GetString("strParamIndefDesc"), ",")
                    cboFieldOrderNumbers = Split(LocRM.GetString("strParamIndef"), ",")
                    ' The six branches differ only in an added offset equal to ctlCount Mod 6, so
                    ' every printed number equals 83 + ctlCount. For example, ctlCount 13 is group
                    ' 2, field 1, and prints 83 + 12 + 1 = 96 with field name element 2.
                    If ctlCount Mod 6 = 0 Then
                        ' The "INDEFn : description" header line is written before the first field
                        ' of each group of six.
                        printString &= vbCrLf & "INDEF" & ctlCount \ 6 & " : " & fieldDesc(ctlCount \ 6)
                        printString &= vbCrLf & formatParameterLabel(83 + (ctlCount \ 6) * 6 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text
                    ElseIf ctlCount Mod 6 = 1 Then
                        printString &= vbCrLf & formatParameterLabel(83 + (ctlCount \ 6) * 6 + 1 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text
                    ElseIf ctlCount Mod 6 = 2 Then
                        printString &= vbCrLf & formatParameterLabel(83 + (ctlCount \ 6) * 6 + 2 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text
                    ElseIf ctlCount Mod 6 = 3 Then
                        printString &= vbCrLf & formatParameterLabel(83 + (ctlCount \ 6) * 6 + 3 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text
                    ElseIf ctlCount Mod 6 = 4 Then
                        printString &= vbCrLf & formatParameterLabel(83 + (ctlCount \ 6) * 6 + 4 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text
                    ElseIf ctlCount Mod 6 = 5 Then
                        printString &= vbCrLf & formatParameterLabel(83 + (ctlCount \ 6) * 6 + 5 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text
                    End If
                Else
                    If ctlCount = 48 Then
                        printString &= vbCrLf & vbCrLf & "************************************************************"
                        printString = printString & vbCrLf & LocRM.GetString("strPrintRelDef")
                        printString &= vbCrLf & "************************************************************"
                    End If
                    ' The relay number is 17 + ctlCount, so the first relay combo box (ctlCount
                    ' 48) prints as 65: RELDEF0 and the next as 66: RELDEF1.
                    printString &= vbCrLf & formatParameterLabel(17 + ctlCount & ": RELDEF" & ctlCount - 48, 30) & vbTab & ctl.Text
                End If
                ctlCount += 1
            End If
        Next
        printString &= vbCrLf & vbCrLf & "************************************************************"
        printString = printString & vbCrLf & LocRM.GetString("strPrintSensor")
        printString &= vbCrLf & "************************************************************"
        ctlCount = 0

        ' The sensor text boxes alternate between resistance values at even positions and readings
        ' at odd positions. The first twelve are oil pressure and the next twelve coolant
        ' temperature, each numbered 131 + ctlCount. For example, ctlCount 12 is preceded by the
        ' coolant header and prints as 143 with the ohm unit.
        For Each ctl In TabPage4.Controls
            If ctl.GetType().ToString() = "System.Windows.Forms.TextBox" Then
                If ctlCount = 0 Then
                    printString = printString & vbCrLf & formatParameterLabel(LocRM.GetString("strOilPress"), 25, " ")
                End If
                If ctlCount = 12 Then
                    printString = printString & vbCrLf & formatParameterLabel(LocRM.GetString("strCoolantTemp"), 25, " ")
                End If
                If ctlCount Mod 2 = 0 Then
                    printString &= vbCrLf & formatParameterLabel(131 + ctlCount & ":" & LocRM.GetString("lblResValue"), 30) & vbTab & ctl.Text & " ohm"
                ElseIf ctlCount < 12 Then
                    printString &= vbCrLf & formatParameterLabel(131 + ctlCount & ":" & LocRM.GetString("lblOilPress"), 30) & vbTab & ctl.Text & " bar"
                ElseIf ctlCount < 24 Then
                    printString &= vbCrLf & formatParameterLabel(131 + ctlCount & ":" & LocRM.GetString("lblCoolantTemp"), 30) & vbTab & ctl.Text & " °C"
                End If
                ' A blank line ends each block of twelve, after positions 11 and 23.
                If ctlCount Mod 12 = 11 Then
                    printString = printString & vbCrLf & " "
                End If
                ctlCount += 1
            End If
        Next
        Debug.Write(printString)
        Dim Printdlg As PrintDialog
        Printdlg = New PrintDialog
        ' A new PrinterSettings starts the dialog on the system's default printer.
        Printdlg.PrinterSettings = New Printing.PrinterSettings
        If Printdlg.ShowDialog(Me) = DialogResult.OK Then
            ' The chosen printer's name and the finished report string are handed to
            ' RawPrinterHelper.
            RawPrinterHelper.SendStringToPrinter(Printdlg.PrinterSettings.PrinterName, printString)

        End If
    End Sub

    ''' <summary>
    ''' Writes the same report as sendToPrinter to parameters.txt in Application.StartupPath and
    ''' opens it in Notepad.
    ''' </summary>
    Private Sub printToFile()

        ' Any earlier report file is deleted so the new one starts empty.
        If System.IO.File.Exists(Application.StartupPath & "\" & parametersFile) = True Then
            System.IO.File.Delete(Application.StartupPath & "\" & parametersFile)
        End If
        Dim strHoursON, strMinOFF As String
        Dim fs As System.IO.FileStream
        Dim ctlCount As Integer
        Dim paramNo As Integer
        Dim ctl As Control
        Dim panelNum As Integer
        Dim sw As System.IO.StreamWriter
        Dim strMinON As String
        Dim paramIndex As Integer
        Dim strHoursOFF As String
        Dim setDay As Boolean
        ' The writer wraps this stream, and both are closed in that order once every section has
        ' been written.
        fs = System.IO.File.Create(Application.StartupPath & "\" & parametersFile)
        sw = New System.IO.StreamWriter(fs)
        'print start 'Factory Configuration

        sw.WriteLine("************************************************************")
        sw.WriteLine(LocRM.GetString("strPrintGenParam"))
        sw.WriteLine("************************************************************")

        sw.WriteLine(vbCrLf & "************************************************************")
        sw.WriteLine(LocRM.GetString("strPrintFactoryConfig"))
        sw.WriteLine("************************************************************")

        ctlCount = 0
        ' The factory section follows the same rules as in sendToPrinter: exact TextBox type, a
        ' label chosen by the number taken from the control name, and 30-character dot padding.
        For Each ctl In TabPage1.Controls
            If ctl.GetType().ToString() = "System.Windows.Forms.TextBox" Then
                paramNo = Val(ExtractNumbers(ctl.Name))
                sw.WriteLine(formatParameterLabel(programs(paramNo), 30) & vbTab & ctl.Text)
            End If
        Next
        ctlCount = 0
        panelNum = 0
        paramIndex = 0
        strHoursON = ""
        strMinON = ""
        strHoursOFF = ""
        strMinOFF = ""
        For Each ctl In TabPage3.Controls
            If ctl.GetType().ToString() = "System.Windows.Forms.ComboBox" Then
                If ctlCount = 0 Then
                    sw.WriteLine(vbCrLf & "************************************************************")
                    sw.WriteLine(LocRM.GetString("strPrintWeeklyOp"))
                    sw.WriteLine("************************************************************")
                End If
                ' panelNum counts every schedule combo box, and setDay becomes True at the fourth
                ' box of the first group.
                If ctlCount Mod 4 = 0 Then
                    strHoursON = ctl.Text
                    If strHoursON = "0" Then strHoursON = "00"
                    panelNum += 1

                ElseIf ctlCount Mod 4 = 1 Then
                    strMinON = ctl.Text
                    If strMinON = "0" Then strMinON = "00"
                    panelNum += 1

                ElseIf ctlCount Mod 4 = 2 Then
                    strHoursOFF = ctl.Text
                    If strHoursOFF = "0" Then strHoursOFF = "00"
                    panelNum += 1

                ElseIf ctlCount Mod 4 = 3 Then
                    strMinOFF = ctl.Text
                    If strMinOFF = "0" Then strMinOFF = "00"
                    panelNum += 1
                    setDay = True

                End If
                ' Both lines of a group are written together after its fourth box. Boxes 0 to 3
                ' give "51 ON" and "52 OFF" after box 3, and boxes 4 to 7 give 53 and 54 after box
                ' 7. Unlike the printer report, each line is unpadded and shows the number before
                ' ON or OFF.
                If panelNum Mod 4 = 0 And setDay = True Then
                    sw.WriteLine(51 + paramIndex & " ON  :  " & strHoursON & ":" & strMinON)
                    paramIndex += 1
                    sw.WriteLine(51 + paramIndex & " OFF :  " & strHoursOFF & ":" & strMinOFF)
                    paramIndex += 1
                End If
                ctlCount += 1

            End If
        Next
        ctlCount = 0
        panelNum = 0
        Dim Cbo As ComboBox
        For Each ctl In TabPage2.Controls
            panelNum = 0
            If (ctl.GetType().ToString() = "System.Windows.Forms.ComboBox") Then
                Cbo = CType(ctl, ComboBox)
                ' Input definitions (positions 0 to 47, number 83 + ctlCount) and relay
                ' definitions (17 + ctlCount) are laid out exactly as in the printer report.
                If ctlCount <= 47 Then

                    If ctlCount = 0 Then
                        sw.WriteLine(vbCrLf & "************************************************************")
                        sw.WriteLine(LocRM.GetString("strPrintInDef"))
                        sw.WriteLine("************************************************************")
                    End If
                    Dim fieldDesc() As String
                    Dim cboFieldOrderNumbers() As String
                    fieldDesc = Split(LocRM.GetString("strParamIndefDesc"), ",")
                    cboFieldOrderNumbers = Split(LocRM.GetString("strParamIndef"), ",")
                    If ctlCount Mod 6 = 0 Then
                        sw.WriteLine("INDEF" & ctlCount \ 6 & " : " & fieldDesc(ctlCount \ 6))
                        sw.WriteLine(formatParameterLabel(83 + (ctlCount \ 6) * 6 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text)
                    ElseIf ctlCount Mod 6 = 1 Then
                        sw.WriteLine(formatParameterLabel(83 + (ctlCount \ 6) * 6 + 1 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text)
                    ElseIf ctlCount Mod 6 = 2 Then
                        sw.WriteLine(formatParameterLabel(83 + (ctlCount \ 6) * 6 + 2 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text)
                    ElseIf ctlCount Mod 6 = 3 Then
                        sw.WriteLine(formatParameterLabel(83 + (ctlCount \ 6) * 6 + 3 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text)
                    ElseIf ctlCount Mod 6 = 4 Then
                        sw.WriteLine(formatParameterLabel(83 + (ctlCount \ 6) * 6 + 4 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text)
                    ElseIf ctlCount Mod 6 = 5 Then
                        sw.WriteLine(formatParameterLabel(83 + (ctlCount \ 6) * 6 + 5 & ":" & cboFieldOrderNumbers(ctlCount Mod 6 + 1), 30) & vbTab & ctl.Text)
                    End If
                Else
                    If ctlCount = 48 Then
                        sw.WriteLine(vbCrLf & "************************************************************")
                        sw.WriteLine(LocRM.GetString("strPrintRelDef"))
                        sw.WriteLine("************************************************************")
                    End If
                    sw.WriteLine(formatParameterLabel(17 + ctlCount & ": RELDEF" & ctlCount - 48, 30) & vbTab & ctl.Text)
                End If
                ctlCount += 1
            End If
        Next
        sw.WriteLine(vbCrLf & "************************************************************")
        sw.WriteLine(LocRM.GetString("strPrintSensor"))
        sw.WriteLine("************************************************************")
        ctlCount = 0
        For Each ctl In TabPage4.Controls
            If ctl.GetType().ToString() = "System.Windows.Forms.TextBox" Then
                If ctlCount = 0 Then
                    sw.WriteLine(formatParameterLabel(LocRM.GetString("strOilPress"), 25, " "))
                End If
                If ctlCount = 12 Then
                    sw.WriteLine(formatParameterLabel(LocRM.GetString("strCoolantTemp"), 25, " "))
                End If
                ' Even positions write resistance in ohms, and odd positions write bar for the
                ' first twelve and °C for the next twelve.
                If ctlCount Mod 2 = 0 Then
                    sw.WriteLine(formatParameterLabel(131 + ctlCount & ":" & LocRM.GetString("lblResValue"), 30) & vbTab & ctl.Text & " ohm")
                ElseIf ctlCount < 12 Then
                    sw.WriteLine(formatParameterLabel(131 + ctlCount & ":" & LocRM.GetString("lblOilPress"), 30) & vbTab & ctl.Text & " bar")
                ElseIf ctlCount < 24 Then
                    sw.WriteLine(formatParameterLabel(131 + ctlCount & ":" & LocRM.GetString("lblCoolantTemp"), 30) & vbTab & ctl.Text & " °C")
                End If
                If ctlCount Mod 12 = 11 Then
                    sw.WriteLine(" ")
                End If
                ctlCount += 1
            End If
        Next
        ' The writer is closed before the stream so its buffered text reaches the file before
        ' Notepad opens it.
        sw.Close()
        fs.Close()
        MsgBox(LocRM.GetString("strParamFileCreated"))
        If System.IO.File.Exists(Application.StartupPath & "\" & parametersFile) Then
            ' Shell starts Notepad with focus and returns without waiting for it to close.
            Shell("notepad.exe " & Application.StartupPath & "\" & parametersFile, AppWinStyle.NormalFocus)
        End If

    End Sub
    ''' <summary>
    ''' Places childCtl over one panel of a StatusBar. The left edge is the sum of the widths of all
    ''' earlier panels plus one pixel per earlier panel, and the width is reduced by the same number
    ''' of pixels. For example, with panels 100 and 80 wide and panelIndex 2, the control starts at
    ''' 182 and is two pixels narrower than panel 2. panelIndex must be a valid index into Panels,
    ''' or the size step throws.
    ''' </summary>
    Public Sub AddControlToStatusBar( _
        ByVal sbar As StatusBar, _
        ByVal panelIndex As Integer, _
        ByVal childCtl As Control)

        ' Add the control to the status bar.
        sbar.Controls.Add(childCtl)

        ' Find the left and top edges for the control.
        Dim left As Integer = 0
        Dim extra As Integer = 0
        Dim i As Integer
        ' With panelIndex 0 the loop is skipped, so the control starts at the left edge with its
        ' panel's full width.
        If panelIndex > 0 Then
            For i = 0 To panelIndex - 1
                left += sbar.Panels(i).Width
                extra += 1
            Next i
        End If

        ' Set the control's location and size.
        childCtl.Location = New Point(left + extra, 2)
        ' The control sits 2 pixels below the top of the bar and is 2 pixels shorter than the bar.
        childCtl.Size = New Size(sbar.Panels(panelIndex).Width - extra, sbar.Height - 2)
    End Sub
    ''' <summary>
    ''' Writes the parameter report to a text file and opens it in Notepad.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        printToFile()
    End Sub

    ''' <summary>
    ''' Sends the same parameter report to a printer chosen in a dialog.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        sendToPrinter()
    End Sub
    ''' <summary>
    ''' Appends strLength dots and then keeps the first strLength characters, so the result always
    ''' has exactly that length. Short labels are filled with dots and long ones are cut. For
    ''' example, "12:Speed" with length 30 gives "12:Speed" followed by 22 dots. Because strLength
    ''' characters are always added first, even an empty label is long enough for the Substring
    ''' call.
    ''' </summary>
    Private Function formatParameterLabel(ByVal parameterLabel As String, ByVal strLength As Integer) As String
        Dim i As Integer
        Dim returnString As String


        For i = 1 To strLength
            parameterLabel = parameterLabel & "."
        Next

        returnString = parameterLabel.Substring(0, strLength)
        Return returnString
    End Function
    ''' <summary>
    ''' Same padding and cutting as the overload above, but with a chosen fill character. The
    ''' schedule lines use a space and length 10, and the sensor headers use a space and length 25.
    ''' </summary>
    Private Function formatParameterLabel(ByVal parameterLabel As String, ByVal strLength As Integer, ByVal fillWith As Char) As String
        Dim i As Integer
        Dim returnString As String


        For i = 1 To strLength
            parameterLabel = parameterLabel & fillWith
        Next

        returnString = parameterLabel.Substring(0, strLength)
        Return returnString
    End Function
End Class
