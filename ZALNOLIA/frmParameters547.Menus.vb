' Menu handlers and helpers for the parameter form: loading a .prm parameter file or reading
' parameters from the connected device, requesting a save to file, and printing the shown values
' to a printer or a text file. A file load fills eepromBuf or eepromBuf527 from the file and
' rebuilds the EEPROM message. It then runs getParameters and initComponents, and only after that
' sets downloaded to True. Both print routines walk the controls on TabPage1, TabPage3, TabPage2
' and TabPage4 in collection order and number each line from the control's position, so the order
' of controls on each page fixes the printed parameter numbers. Menu enabled states follow
' isDeviceConnected, checked at load and after each read.
Option Strict Off
Option Explicit On
Imports System.IO

Partial Public Class frmParameters547
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' checkPassword sets all seven show flags to True together, and no shown code sets any of them
    ''' to False.
    ''' </summary>
    Dim showPGMParam As Boolean 'display PGM parameters
    Dim showFactoryParam As Boolean   'display Factory related parametrs
    Dim showStringParam As Boolean    'display StringDefinition parameters
    Dim showSensorParam As Boolean     'display Sensor related parameters
    Dim showOperatingParam As Boolean 'display operating parameters
    Dim showInputRelayParam As Boolean   'display Input/relays parameters
    Dim showWeeklySchedule As Boolean

    ''' <summary>
    ''' The print routines read these pages as fixed sections: TabPage1 text boxes as factory
    ''' configuration, TabPage3 combo boxes as the weekly schedule, TabPage2 combo boxes as input
    ''' and relay definitions, and TabPage4 text boxes as sensor tables.
    ''' </summary>
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' frmParameters547_Load places ProgressBar1 over panel 2 of sbr with AddControlToStatusBar and
    ''' puts the click prompt in sbpStatus.
    ''' </summary>
    Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbr As System.Windows.Forms.StatusBar
    ''' <summary>
    ''' MenuItem2 reads from the device and ends up enabled only while isDeviceConnected is True.
    ''' After a file load MenuItem5 follows the same rule, and MenuItem6 is enabled once parameters
    ''' have been loaded either way.
    ''' </summary>
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' dlgOpen is reused for each file load, so its filter and file name are reset before every
    ''' ShowDialog call.
    ''' </summary>
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' Loads a .prm file chosen by the user into the EEPROM buffer for the selected device type and
    ''' refreshes the form from it. Any exception is caught below, including one from a file with
    ''' fewer bytes than the buffer needs. The user then sees the message with the stack trace, and
    ''' the form closes.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Try
            Dim selectedFile As String
            Dim i As Short
            Dim strFileParts() As String
            Dim filecontent() As Byte
            ' Both flags are cleared first, so downloaded is True only when every step below has
            ' completed.
            parameterHoursModified = False
            downloaded = False
            selectedFile = ""
            MenuItem2.Enabled = False
            dlgOpen.Filter = "PRM " + LocRM.GetString("strFiles") & "(*.prm)|*.prm"
            dlgOpen.FileName = ""
            Me.dlgOpen.ShowDialog()
            selectedFile = Me.dlgOpen.FileName
            ' The dialog leaves FileName empty when cancelled, so returning here leaves both
            ' buffers untouched.
            If selectedFile = "" Then Exit Sub   ' if Cancel clicked in file open dialog, exit

            ' The whole file is read at once. Only as many leading bytes as the target buffer
            ' holds are copied, and any further bytes in the file are ignored.
            filecontent = My.Computer.FileSystem.ReadAllBytes(selectedFile)

            ' Device types 527, 537 and 547 share eepromBuf527 and its formatter, and every other
            ' chooseDevice value uses eepromBuf. Each loop copies UBound plus one bytes, so the
            ' file must be at least that long or the indexing throws.
            If chooseDevice <> "527" And chooseDevice <> "537" And chooseDevice <> "547" Then
                For i = 0 To UBound(eepromBuf)
                    eepromBuf(i) = filecontent(i)
                    Debug.Write(i)
                Next
                ' Rebuilds the message from the freshly copied buffer, so it must run after the
                ' copy loop.
                formatEEPROMMessage() ' recreate eepromMsg 
            Else
                For i = 0 To UBound(eepromBuf527)
                    eepromBuf527(i) = filecontent(i)
                    Debug.Write(i)
                Next
                formatEEPROMMessage527()
            End If

            strFileParts = selectedFile.Split("\"c)
            mainForm.btnWritetoDevice.Text = "Write " & vbCr & vbLf
            mainForm.btnWritetoDevice.Text &= "'" & strFileParts(strFileParts.Length - 1) & "'" & vbCr & vbLf   'extracts only file name from full path
            mainForm.btnWritetoDevice.Text &= "  parameters to device"


            ' Turns on every parameter group before the form is rebuilt below.
            checkPassword()
            If isDeviceConnected = True Then
                MenuItem5.Enabled = True
                MenuItem2.Enabled = True
            Else
                MenuItem5.Enabled = False
                MenuItem2.Enabled = False
            End If
            MenuItem6.Enabled = True
            ' getParameters runs before initComponents, and both run only after the buffer and
            ' message have been rebuilt.
            getParameters()
            initComponents()
            downloaded = True
        Catch ex As Exception
            MsgBox(LocRM.GetString("paramReadFailFile") & " " & ex.Message & " " & ex.StackTrace)
            Me.Close()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Reads parameters from the device through mainForm.downloadParam and relabels the main form's
    ''' write button for writing them back. If the device is not connected, the user is warned and
    ''' the form closes; otherwise the form is rebuilt with initComponents.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        mainForm.downloadParam()
        ' MenuItem2 is disabled here and set again below from isDeviceConnected, so its final
        ' state follows the connection check.
        MenuItem2.Enabled = False
        parameterHoursModified = False
        MenuItem5.Enabled = True
        MenuItem6.Enabled = True
        MenuItem2.Enabled = False
        checkPassword()
        mainForm.btnWritetoDevice.Text = "Write back" & vbCr & vbLf
        mainForm.btnWritetoDevice.Text &= "'read parameters'" & vbCr & vbLf
        mainForm.btnWritetoDevice.Text &= "to device"
        If isDeviceConnected = True Then
            MenuItem2.Enabled = True
            initComponents()
        Else
            MenuItem2.Enabled = False
            MsgBox(LocRM.GetString("errNotConnected"), MsgBoxStyle.Exclamation)
            Me.Close()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Save: restoreParameters runs first. The form then only records a file save, neither a device
    ''' save nor Save As, in the three flags and closes. If restoreParameters throws, a failure
    ''' message is shown and the form still closes, with the flags left as they were.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Try
            restoreParameters()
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
    ''' Same as the Save handler (saveToFile asks for the file name), and also marks Save As.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        ' On failure the flags stay unchanged, because they are set only after restoreParameters
        ' returns.
        Try
            restoreParameters()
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
    ''' Exit closes the form without touching any of the save flags.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Me.Close()
    End Sub

    'opens password ready set access (password not used in this new version )
    Private Sub checkPassword()
        ' Each call sets all seven flags to True, so no group can be hidden through this routine.
        showPGMParam = True
        showFactoryParam = True
        showStringParam = True
        showSensorParam = True
        showOperatingParam = True
        showInputRelayParam = True
        showWeeklySchedule = True


    End Sub
   
    ' Send all paramters to printer
    Private Sub sendToPrinter()
        ' Builds the whole printout as one string, with the same section order as printToFile, and
        ' sends it only if the print dialog is not cancelled. Parameter numbers come from control
        ' positions, so reordering controls on a tab page changes the printed numbers.
        Dim localControl As Control
        Dim localCombo As ComboBox
        Dim strHoursON As String
        Dim strHoursOFF As String
        Dim strMinOFF As String
        Dim strMinON As String

        Dim paramNo As Integer = 0
        Dim paramIndex As Integer
        Dim LineCount As Integer
        Dim printout As String = "************************************************************"
        printout = printout & vbCr & vbLf & LocRM.GetString("strPrintGenParam")
        printout = printout & vbCr & vbLf & "************************************************************"
        printout = printout & vbCr & vbLf & vbCr & vbLf & "************************************************************"
        printout = printout & vbCr & vbLf & LocRM.GetString("strPrintFactoryConfig")
        printout = printout & vbCr & vbLf & "************************************************************"
        paramNo = 0

        For Each localControl In Me.TabPage1.Controls
            If localControl.GetType.ToString = "System.Windows.Forms.TextBox" Then
                ' The index into programs is the number ExtractNumbers takes from the text box's
                ' name, passed through Val.
                paramNo = Val(ExtractNumbers(localControl.Name))
                printout = printout + vbCrLf + formatParameterLabel(programs(paramNo), 30) & vbTab & localControl.Text
            End If
        Next

        ' add weekly schedule lines to print
        paramNo = 0
        ' Weekly schedule combos are read in fours: ON hour, ON minute, OFF hour, OFF minute.
        ' paramIndex is not assigned before this loop, so it starts at 0.
        LineCount = 0
        strHoursON = ""
        strMinON = ""
        strHoursOFF = ""
        strMinOFF = ""

        For Each localControl In Me.TabPage3.Controls
            If localControl.GetType.ToString = "System.Windows.Forms.ComboBox" Then
                localCombo = localControl
                If paramNo = 0 Then
                    printout = printout & vbCr & vbLf & vbCr & vbLf & "************************************************************"
                    printout = printout & vbCr & vbLf & LocRM.GetString("strPrintWeeklyOp")
                    printout = printout & vbCr & vbLf & "************************************************************"
                End If
                ' Only a value of exactly 0 is widened to 00. Other single digits, such as 7, are
                ' printed as they are.
                If paramNo Mod 4 = 0 Then
                    strHoursON = localCombo.Text
                    If strHoursON = "0" Then
                        strHoursON = "00"
                    End If
                ElseIf paramNo Mod 4 = 1 Then
                    strMinON = localCombo.Text
                    If strMinON = "0" Then
                        strMinON = "00"
                    End If
                ElseIf paramNo Mod 4 = 2 Then
                    strHoursOFF = localCombo.Text
                    If strHoursOFF = "0" Then
                        strHoursOFF = "00"
                    End If
                ElseIf paramNo Mod 4 = 3 Then
                    strMinOFF = localCombo.Text
                    If strMinOFF = "0" Then
                        strMinOFF = "00"
                    End If
                End If
                ' A line is written after the ON minute (position 1 of each four) and after the
                ' OFF minute (position 3). The number is 51 plus paramIndex, so the first four
                ' combos give 51 ON and 52 OFF, and the next four give 53 and 54. The addition is
                ' done before the & concatenation, giving text such as 51:7:30.
                If paramNo Mod 4 = 1 Then
                    printout = printout & vbCr & vbLf & formatParameterLabel(51 + paramIndex & ":" & strHoursON & ":" & strMinON, 10, " "c) & " ON"
                    LineCount += 1
                    paramIndex += 1
                ElseIf paramNo Mod 4 = 3 Then
                    printout = printout & vbCr & vbLf & formatParameterLabel(51 + paramIndex & ":" & strHoursOFF & ":" & strMinOFF, 10, " "c) & " OFF"
                    LineCount += 1
                    paramIndex += 1
                End If
                paramNo += 1
            End If
        Next

        ' add input definitions to print
        paramNo = 0
        paramIndex = 0
        For Each localControl In Me.TabPage2.Controls
            paramIndex = 0
            ' Input definitions are the first 48 combo boxes, in eight groups of six. Every branch
            ' works out to 83 plus paramNo; for example, paramNo 13 is group 2, position 1, giving
            ' number 96 with the label strIndefArray(2). Element 0 of that list is never used as a
            ' label.
            If localControl.GetType.ToString = "System.Windows.Forms.ComboBox" Then
                localCombo = localControl
                If paramNo <= 47 Then
                    If paramNo = 0 Then
                        printout = printout & vbCr & vbLf & vbCr & vbLf & "************************************************************"
                        printout = printout & vbCr & vbLf & LocRM.GetString("strPrintInDef")
                        printout = printout & vbCr & vbLf & "************************************************************"
                    End If
                    ' Both resource strings are split again for every combo. strParamIndefDesc
                    ' must hold at least eight entries and strParamIndef at least seven, or the
                    ' indexing below throws.
                    Dim strArray() As String = Split(LocRM.GetString("strParamIndefDesc"), ",") 'comma separated list in resource file
                    Dim strIndefArray() As String = Split(LocRM.GetString("strParamIndef"), ",") 'comma separated list in resource file

                    If paramNo Mod 6 = 0 Then
                        printout = printout & vbCr & vbLf & "INDEF" & paramNo \ 6 & " : " & strArray(paramNo \ 6)
                        printout = printout & vbCr & vbLf & formatParameterLabel(83 + (paramNo \ 6) * 6 & ":" & strIndefArray(paramNo Mod 6 + 1), 30) & vbTab & localControl.Text
                    ElseIf paramNo Mod 6 = 1 Then
                        printout = printout & vbCr & vbLf & formatParameterLabel(83 + (paramNo \ 6) * 6 + 1 & ":" & strIndefArray(paramNo Mod 6 + 1), 30) & vbTab & localControl.Text
                    ElseIf paramNo Mod 6 = 2 Then
                        printout = printout & vbCr & vbLf & formatParameterLabel(83 + (paramNo \ 6) * 6 + 2 & ":" & strIndefArray(paramNo Mod 6 + 1), 30) & vbTab & localControl.Text
                    ElseIf paramNo Mod 6 = 3 Then
                        printout = printout & vbCr & vbLf & formatParameterLabel(83 + (paramNo \ 6) * 6 + 3 & ":" & strIndefArray(paramNo Mod 6 + 1), 30) & vbTab & localControl.Text
                    ElseIf paramNo Mod 6 = 4 Then
                        printout = printout & vbCr & vbLf & formatParameterLabel(83 + (paramNo \ 6) * 6 + 4 & ":" & strIndefArray(paramNo Mod 6 + 1), 30) & vbTab & localControl.Text
                    ElseIf paramNo Mod 6 = 5 Then
                        printout = printout & vbCr & vbLf & formatParameterLabel(83 + (paramNo \ 6) * 6 + 5 & ":" & strIndefArray(paramNo Mod 6 + 1), 30) & vbTab & localControl.Text
                    End If
                Else
                    ' Combo boxes from position 48 on are relay definitions numbered 17 plus
                    ' paramNo: position 48 prints as 65: RELDEF0, and position 49 as 66: RELDEF1.
                    If paramNo = 48 Then
                        printout = printout & vbCr & vbLf & vbCr & vbLf & "************************************************************"
                        printout = printout & vbCr & vbLf & LocRM.GetString("strPrintRelDef")
                        printout = printout & vbCr & vbLf & "************************************************************"
                    End If
                    printout = printout & vbCr & vbLf & formatParameterLabel(17 + paramNo & ": RELDEF" & paramNo - 48, 30) + vbTab + localControl.Text
                End If
                paramNo += 1
            End If
        Next

        printout = printout & vbCr & vbLf & vbCr & vbLf & "************************************************************"
        printout = printout & vbCr & vbLf & LocRM.GetString("strPrintSensor")

        printout = printout & vbCr & vbLf & "************************************************************"
        paramNo = 0
        ' Sensor text boxes alternate between resistance and value. Even positions are resistances
        ' in ohms, odd positions below 12 are oil pressures in bar, and odd positions 13 to 23 are
        ' coolant temperatures. Numbers are 131 plus the position, so position 13 prints as 144.
        ' Odd positions of 24 and above get no line, though a blank line still follows every
        ' twelfth box.
        For Each localControl In Me.TabPage4.Controls
            If localControl.GetType.ToString = "System.Windows.Forms.TextBox" Then
                If paramNo = 0 Then
                    printout = printout & vbCr & vbLf & formatParameterLabel(LocRM.GetString("strOilPress"), 25, " "c)
                End If
                If paramNo = 12 Then
                    printout = printout & vbCr & vbLf & formatParameterLabel(LocRM.GetString("strCoolantTemp"), 25, " "c)
                End If
                If paramNo Mod 2 = 0 Then ' resistance value
                    printout = printout & vbCr & vbLf & formatParameterLabel(131 + paramNo & ":" & LocRM.GetString("lblResValue"), 30) + vbTab + localControl.Text & " ohm"
                ElseIf paramNo < 12 Then  ' values for oil pressure
                    printout = printout & vbCr & vbLf & formatParameterLabel(131 + paramNo & ":" & LocRM.GetString("lblOilPress"), 30) + vbTab + localControl.Text & " bar"
                ElseIf paramNo < 24 Then  ' values for coolant temperature
                    printout = printout & vbCr & vbLf & formatParameterLabel(131 + paramNo & ":" & LocRM.GetString("lblCoolantTemp"), 30) + vbTab + localControl.Text & " °C"
                End If
                If paramNo Mod 12 = 11 Then
                    printout = printout & vbCr & vbLf & " "
                End If
                paramNo += 1
            End If
        Next

        ' The finished text is also written to the debug output.
        Debug.Write(printout)
        Dim objDialog As New PrintDialog
        objDialog.PrinterSettings = New Drawing.Printing.PrinterSettings()
        ' Only a cancelled dialog skips printing. Otherwise the text is handed to RawPrinterHelper
        ' with the chosen printer's name.
        If objDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            RawPrinterHelper.SendStringToPrinter(objDialog.PrinterSettings.PrinterName, printout)
        End If
    End Sub

    'save parameters to text file
    Private Sub printToFile()
        ' Writes the same sections as sendToPrinter, line by line, to parametersFile in the
        ' application folder, replacing any existing file, and then opens the file in Notepad. The
        ' weekly schedule is laid out differently: each ON and OFF pair is written together once
        ' all four of its combos have been read.
        Dim localControl As Control
        Dim localCombo As ComboBox
        Dim fs As FileStream
        Dim i As Integer
        Dim Index As Integer
        If System.IO.File.Exists(Application.StartupPath & "\" & parametersFile) = True Then
            System.IO.File.Delete(Application.StartupPath & "\" & parametersFile)
        End If

        ' Deleting before creating means the file holds only this run's output.
        fs = System.IO.File.Create(Application.StartupPath & "\" & parametersFile)

        Dim sw As New System.IO.StreamWriter(fs)
        sw.WriteLine("************************************************************")
        sw.WriteLine(LocRM.GetString("strPrintGenParam"))
        sw.WriteLine("************************************************************")
        sw.WriteLine(vbCr & vbLf & "************************************************************")
        sw.WriteLine(LocRM.GetString("strPrintFactoryConfig"))
        sw.WriteLine("************************************************************")
        i = 0
        For Each localControl In Me.TabPage1.Controls
            If localControl.GetType.ToString = "System.Windows.Forms.TextBox" Then
                i = Val(ExtractNumbers(localControl.Name))
                sw.WriteLine(formatParameterLabel(programs(i), 30) + vbTab + localControl.Text)
            End If
        Next

        ' add weekly schedule lines to print
        i = 0
        Dim k As Integer
        Dim bONOFF As Boolean
        Dim sHoursON As String
        Dim sHoursOFF As String
        Dim sMinOFF As String
        Dim sMinON As String
        ' The four time strings carry over between combos, so each pair is written from the most
        ' recent complete group of four.
        k = 0
        sHoursON = ""
        sHoursOFF = ""
        sMinOFF = ""
        sMinON = ""
        For Each localControl In Me.TabPage3.Controls
            If localControl.GetType.ToString = "System.Windows.Forms.ComboBox" Then
                If i = 0 Then
                    sw.WriteLine(vbCr & vbLf & "************************************************************")
                    sw.WriteLine(LocRM.GetString("strPrintWeeklyOp"))
                    sw.WriteLine("************************************************************")
                End If
                ' read hours and minutes data for ON and OFF times
                If i Mod 4 = 0 Then   ' on hours
                    sHoursON = localControl.Text
                    If sHoursON = "0" Then  ' if contains only single digit leading 0 is added
                        sHoursON = "00"
                    End If
                    k += 1
                ElseIf i Mod 4 = 1 Then  ' on minutes
                    sMinON = localControl.Text
                    If sMinON = "0" Then    ' if contains only single digit leading 0 is added
                        sMinON = "00"
                    End If
                    k += 1
                ElseIf i Mod 4 = 2 Then
                    sHoursOFF = localControl.Text
                    If sHoursOFF = "0" Then
                        sHoursOFF = "00"
                    End If
                    k += 1
                ElseIf i Mod 4 = 3 Then 'off minutes
                    sMinOFF = localControl.Text
                    If sMinOFF = "0" Then
                        sMinOFF = "00"
                    End If
                    k += 1
                    bONOFF = True   ' flag that data is added only if whole ON or OFF time data is on screen
                End If
                ' k counts schedule combos, and bONOFF turns on at the first OFF minute, so both
                ' lines are written once k reaches a multiple of four after a full group. Index is
                ' not assigned before use and starts at 0: the first group writes 51 ON and 52
                ' OFF, and the second writes 53 and 54.
                If k Mod 4 = 0 And bONOFF = True Then
                    sw.WriteLine(51 + Index & " ON  :  " & sHoursON & ":" & sMinON)
                    Index += 1
                    sw.WriteLine(51 + Index & " OFF :  " & sHoursOFF & ":" & sMinOFF)
                    Index += 1
                End If
                i += 1
            End If
        Next

        ' Input and relay definitions use the same numbering as sendToPrinter: 83 plus the
        ' position for the first 48 combos, and 17 plus the position after that.
        i = 0
        For Each localControl In Me.TabPage2.Controls
            If localControl.GetType.ToString = "System.Windows.Forms.ComboBox" Then
                localCombo = localControl
                If i <= 47 Then
                    If i = 0 Then
                        sw.WriteLine(vbCr & vbLf & "************************************************************")
                        sw.WriteLine(LocRM.GetString("strPrintInDef"))
                        sw.WriteLine("************************************************************")
                    End If
                    Dim strArray() As String = Split(LocRM.GetString("strParamIndefDesc"), ",") 'comma separated list in resource file
                    Dim strIndefArray() As String = Split(LocRM.GetString("strParamIndef"), ",") 'comma separated list in resource file

                    If i Mod 6 = 0 Then
                        sw.WriteLine("INDEF" & i \ 6 & " : " & strArray(i \ 6))
                        sw.WriteLine(formatParameterLabel(83 + (i \ 6) * 6 & ":" & strIndefArray(i Mod 6 + 1), 30) + vbTab + localControl.Text)
                    ElseIf i Mod 6 = 1 Then
                        sw.WriteLine(formatParameterLabel(83 + (i \ 6) * 6 + 1 & ":" & strIndefArray(i Mod 6 + 1), 30) + vbTab + localControl.Text)
                    ElseIf i Mod 6 = 2 Then
                        sw.WriteLine(formatParameterLabel(83 + (i \ 6) * 6 + 2 & ":" & strIndefArray(i Mod 6 + 1), 30) + vbTab + localControl.Text)
                    ElseIf i Mod 6 = 3 Then
                        sw.WriteLine(formatParameterLabel(83 + (i \ 6) * 6 + 3 & ":" & strIndefArray(i Mod 6 + 1), 30) + vbTab + localControl.Text)
                    ElseIf i Mod 6 = 4 Then
                        sw.WriteLine(formatParameterLabel(83 + (i \ 6) * 6 + 4 & ":" & strIndefArray(i Mod 6 + 1), 30) + vbTab + localControl.Text)
                    ElseIf i Mod 6 = 5 Then
                        sw.WriteLine(formatParameterLabel(83 + (i \ 6) * 6 + 5 & ":" & strIndefArray(i Mod 6 + 1), 30) + vbTab + localControl.Text)
                    End If
                Else
                    If i = 48 Then
                        sw.WriteLine(vbCr & vbLf & "************************************************************")
                        sw.WriteLine(LocRM.GetString("strPrintRelDef"))
                        sw.WriteLine("************************************************************")
                    End If
                    sw.WriteLine(formatParameterLabel(17 + i & ": RELDEF" & i - 48, 30) + vbTab + localControl.Text)
                End If
                i += 1
            End If
        Next

        sw.WriteLine(vbCr & vbLf & "************************************************************")
        sw.WriteLine(LocRM.GetString("strPrintSensor"))
        sw.WriteLine("************************************************************")
        ' Sensor lines match sendToPrinter: 131 plus the position, with the oil pressure heading
        ' at position 0 and the coolant temperature heading at 12.
        i = 0
        For Each localControl In Me.TabPage4.Controls
            If localControl.GetType.ToString = "System.Windows.Forms.TextBox" Then
                If i = 0 Then
                    sw.WriteLine(formatParameterLabel(LocRM.GetString("strOilPress"), 25, " "c))
                End If
                If i = 12 Then
                    sw.WriteLine(formatParameterLabel(LocRM.GetString("strCoolantTemp"), 25, " "c))
                End If
                If i Mod 2 = 0 Then ' resistance value
                    sw.WriteLine(formatParameterLabel(131 + i & ":" & LocRM.GetString("lblResValue"), 30) + vbTab + localControl.Text & " ohm")
                ElseIf i < 12 Then  ' values for oil pressure
                    sw.WriteLine(formatParameterLabel(131 + i & ":" & LocRM.GetString("lblOilPress"), 30) + vbTab + localControl.Text & " bar")
                ElseIf i < 24 Then  ' values for coolant temperature
                    sw.WriteLine(formatParameterLabel(131 + i & ":" & LocRM.GetString("lblCoolantTemp"), 30) + vbTab + localControl.Text & " °C")
                End If
                If i Mod 12 = 11 Then
                    sw.WriteLine(" ")
                End If
                i += 1
            End If
        Next
        ' Closing the writer flushes its buffered text, which must happen before the file is shown
        ' below.
        sw.Close()
        fs.Close()

        ' open parameter text file in an Editor
        MsgBox(LocRM.GetString("strParamFileCreated"))
        ' The message box waits for the user first, and Notepad opens only if the file exists.
        If System.IO.File.Exists(Application.StartupPath & "\" & parametersFile) = True Then
            Shell("notepad.exe " & Application.StartupPath & "\" & parametersFile, AppWinStyle.NormalFocus)
        End If

    End Sub
    ''' <summary>
    ''' Places childCtl inside sbar over the panel at panelIndex. The left edge is the sum of the
    ''' earlier panels' widths plus one pixel per earlier panel, and the width shrinks by the same
    ''' count. For example, with panelIndex 2 and earlier widths 100 and 150, the control sits at x
    ''' 252, y 2, is 2 pixels narrower than panel 2 and is 2 pixels shorter than the bar.
    ''' </summary>
    Public Sub AddControlToStatusBar(ByVal sbar As StatusBar, _
      ByVal panelIndex As Integer, ByVal childCtl As Control)

        ' Add the Control to the StatusBar's controls collection.
        sbar.Controls.Add(childCtl)

        ' Position the Control according to 
        ' the specified panel's location.
        Dim locX As Integer = 0
        Dim extra As Integer = 0
        Dim p As Integer

        ' If panelIndex is greater than zero, iterate 
        ' over the previous panels and add their width
        ' to the locX variable to get the correct 
        ' horizontal position for the childCtl Control.
        If panelIndex > 0 Then
            ' With panelIndex 0 this loop is skipped, so the control starts at x 0 with the full
            ' width of the first panel.
            For p = 0 To panelIndex - 1
                locX += sbar.Panels(p).Width
                extra += 1
            Next p
        End If

        ' Set the top and left values for the childCtl Control.
        childCtl.Location = New Point(locX + extra, 2)

        ' Set the width and height for the childCtl Control.
        childCtl.Size = New _
           Size(sbar.Panels(panelIndex).Width - extra, sbar.Height - 2)

    End Sub
    ' Print parameters to file
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        ' Writes and opens the text file; no printer dialog is shown.
        printToFile()
    End Sub
    ' Send parameter printout to printer
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        ' Builds the printout and asks for a printer; no file is written.
        sendToPrinter()
    End Sub

    'formats a string to the given length by adding extra characters ("." -char) to the end of the
    ' string
    Private Function formatParameterLabel(ByVal parameterLabel As String, ByVal strLength As Integer) As String
        ' Appends strLength dots and then keeps the first strLength characters, so shorter labels
        ' are padded and longer ones are cut. For example, ("Speed", 8) gives Speed..., and a
        ' 40-character label with 30 keeps its first 30 characters. An empty label becomes
        ' strLength dots.
        Dim i As Integer
        For i = 1 To strLength
            parameterLabel &= "."
        Next
        formatParameterLabel = parameterLabel.Substring(0, strLength)
    End Function

    'formats a string to the given length by adding extra characters to the end of the
    ' string
    Private Function formatParameterLabel(ByVal parameterLabel As String, ByVal strLength As Integer, ByVal fillWith As Char) As String
        ' Pads and cuts the same way as the two-argument form, but with fillWith. With a space and
        ' length 10, 51:7:30 becomes 51:7:30 followed by three spaces.
        Dim i As Integer
        For i = 1 To strLength
            parameterLabel &= fillWith
        Next
        formatParameterLabel = parameterLabel.Substring(0, strLength)
    End Function
    ''' <summary>
    ''' Sets MenuItem2 from the connection state, puts the progress bar over status panel 2 and
    ''' empties the first six tab pages, so TabControl1 must have at least six pages. Until controls
    ''' are added again, both print routines find nothing on those pages.
    ''' </summary>
    Private Sub frmParameters547_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If isDeviceConnected = True Then
            MenuItem2.Enabled = True
        Else
            MenuItem2.Enabled = False
        End If

        ' status bar items
        AddControlToStatusBar(sbr, 2, ProgressBar1)
        sbpStatus.Text = LocRM.GetString("strParametreClick")
        Me.TabControl1.TabPages.Item(0).Controls.Clear()
        Me.TabControl1.TabPages.Item(1).Controls.Clear()
        Me.TabControl1.TabPages.Item(2).Controls.Clear()
        Me.TabControl1.TabPages.Item(3).Controls.Clear()
        Me.TabControl1.TabPages.Item(4).Controls.Clear()
        Me.TabControl1.TabPages.Item(5).Controls.Clear()
        ' The progress bar starts empty.
        ProgressBar1.Value = 0
    End Sub

End Class
