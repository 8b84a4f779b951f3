' Rebuilds the parameter editor from scratch each time initComponents runs: it empties six tab
' pages, calls getParameters, then lays out one control row per stored value across the pages
' through the createTabControl family of helpers. A shared rowCnt both positions each row and
' indexes the label and type arrays, so the order of calls is the order of rows on screen. The
' value of chooseDevice decides which extra rows exist: the 527/537/547 group gets a longer first
' page and telephone fields, while seven other codes get serial and password boxes built inline.
' Fixed left offsets split pages into columns, and MenuItem10 stays disabled until the whole
' layout is done.
Partial Public Class frmParameters
    Inherits System.Windows.Forms.Form

    Private Sub initComponents()

        ' MenuItem10 is switched off here and only turned back on at the very end of the method,
        ' so it stays unavailable while the pages are half built.
        MenuItem10.Enabled = False

        ' Pages 0-5 are emptied so the rebuild does not stack new controls on old ones.
        TabControl1.TabPages(0).Controls.Clear()
        TabControl1.TabPages(1).Controls.Clear()
        TabControl1.TabPages(2).Controls.Clear()
        TabControl1.TabPages(3).Controls.Clear()
        TabControl1.TabPages(4).Controls.Clear()
        TabControl1.TabPages(5).Controls.Clear()

        ' getParameters is called after the pages are cleared and before the first row is created,
        ' so every value passed to the builders below is read after it has run.
        getParameters()

        ' rowCnt does double duty: it is the row position passed to createTabControl and the index
        ' into programs and programTypes, so each row's text and type come from the same slot as
        ' its position. Inserting a call in the middle shifts every later lookup by one.
        Dim rowCnt As Integer = 0 'Row number on page 1

        'setting left position off all fields on page 1
        Dim leftPos As Integer = 200

        ' Rows 0 to 24 use leftPos 200; from FUEL_TIM at row 25 onward the literal 453 is passed
        ' instead, giving a second column on the same page. The fourth argument, 0, matches the
        ' index of the page cleared first above.
        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, RATIO.Value, 0, 0)
        rowCnt += 1

        ' Unlike the other getNthBit calls, this one passes 3 as the last argument; the rest pass
        ' 0, except the OPMODE_3 row on page 5, which passes 1.
        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, getNthBit(OPMODE_2, 2, 3), 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, OVERCURR.Value, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, EXC_POWER.Value, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, MAINS_LOW, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, MAINS_HIGH, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, GEN_LOW, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, GEN_HIGH, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, FR_L_STOP, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, FR_L_WARN, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, FR_H_WARN, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, FR_H_STOP, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, BAT_LOW, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, BAT_WARN, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, BAT_STOP, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, OIL_WARN, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, OIL_STOP, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, TEMP_WARN, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, TEMP_STOP, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, OIL_SENSOR, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, TEMP_SENSOR, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, VOLT_HYST, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, HEAT_TEMP, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, HOLDOFF, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, leftPos, rowCnt, OVL_TIMOUT, 0, 0)
        rowCnt += 1

        ' First row at left 453; counting from RATIO at 0, FUEL_TIM lands at index 25 of programs
        ' and programTypes.
        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, FUEL_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, PREH_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, START_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, ST_WT_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, HEAT_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, LINE_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, COOL_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, GC_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, MC_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, STOP_TIM, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, STARTS, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, HORN_TIM, 0, 0)
        rowCnt += 1

        ' The OPMODE_1 rows here take bits 0, 2, 3, 4, 5 and 6 in that order; bit 1 is placed
        ' further down at a position that depends on chooseDevice, and bit 7 appears only for the
        ' 527/537/547 group.
        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, getNthBit(OPMODE_1, 0, 0), 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, getNthBit(OPMODE_1, 2, 0), 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, getNthBit(OPMODE_1, 3, 0), 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, getNthBit(OPMODE_1, 4, 0), 0, 0)
        rowCnt += 1


        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, getNthBit(OPMODE_1, 5, 0), 0, 0)
        rowCnt += 1


        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, getNthBit(OPMODE_1, 6, 0), 0, 0)
        rowCnt += 1


        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, getNthBit(OPMODE_2, 0, 0), 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, SERV_HOURS, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, SERV_PER, 0, 0)
        rowCnt += 1

        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, CLK_ADJ, 0, 0)
        rowCnt += 1

        ' After this increment rowCnt is 48, the index both device branches below start from.
        createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, MAX_RUNTIM, 0, 0)
        rowCnt += 1

        ' For devices outside the 527/537/547 group, the bit-1 row takes its text from
        ' programs(50) but is drawn at row 48 with type "0"; the group instead shows the same bit
        ' at row 50 in the 710 column.
        If chooseDevice <> "527" And chooseDevice <> "537" And chooseDevice <> "547" Then
            createTabControl("pgm", programs(50), "0", 0, 453, rowCnt, getNthBit(OPMODE_1, 1, 0), 0, 0)
        End If

        ' The five PC-only rows go on page 5 with explicit rows 0 to 4 rather than rowCnt, so they
        ' do not depend on how many rows page 0 received. The 527/537/547 branch continues this
        ' list at rows 5 to 8.
        createTabControl("pgm", programsOnlyPC(0), programTypesOnlyPC(0), 5, leftPos, 0, ExerStartDay, 0, 0)
        createTabControl("pgm", programsOnlyPC(1), programTypesOnlyPC(1), 5, leftPos, 1, ExerDuration, 0, 0)
        createTabControl("pgm", programsOnlyPC(2), programTypesOnlyPC(2), 5, leftPos, 2, getNthBit(OPMODE_2, 1, 0), 0, 0)
        createTabControl("pgm", programsOnlyPC(3), programTypesOnlyPC(3), 5, leftPos, 3, getNthBit(OPMODE_3, 0, 1), 0, 0)
        createTabControl("pgm", programsOnlyPC(4), programTypesOnlyPC(4), 5, leftPos, 4, HOURS_RUN, 0, 0)

        Dim lbl As Label
        Dim lblSerial As Label = New Label
        Dim txtSerialLetter As TextBoxValidate.TextBoxValidator = New TextBoxValidate.TextBoxValidator
        Dim txtPassword As TextBoxValidate.TextBoxValidator = New TextBoxValidate.TextBoxValidator

        ' Seven device codes get the serial letter and password as hand-built text boxes on page
        ' 5, whereas the 527/537/547 group shows the password as a page 0 row instead; any other
        ' code gets neither.
        If chooseDevice = "207" Or chooseDevice = "217" Or chooseDevice = "307" Or chooseDevice = "317" Or chooseDevice = "307m" Or chooseDevice = "507" Or chooseDevice = "517" Then
            With lblSerial
                .AutoSize = True
                .Visible = True
                ' Only "en" and "tr" set a caption; with any other language value the label is
                ' left with no text.
                If language = "en" Then
                    .Text = "PC6:Gen. S/N: (Letter and No)"
                ElseIf language = "tr" Then
                    .Text = "PC6:Gen. S/N: (Harf ve No)"
                End If
                .Left = 25
                .Top = 120
                .Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                .BringToFront()
            End With
            With txtSerialLetter
                .Name = "txtPCpgm"
                ' SerialLetter is held as a character code, so Chr turns it into the single
                ' character shown; MaxLength 1 below keeps edits to one character.
                .Text = Chr(SerialLetter)
                .Left = 200
                .Top = 120
                .Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                .Width = 40
                .TextAlign = HorizontalAlignment.Right
                ' Width is assigned twice; the later value, 15, is the one in effect, and 200 + 15
                ' = 215 is exactly where the password box starts, so the two boxes sit side by
                ' side.
                .Width = 15
                .MaxLength = 1
                .Enabled = False
                .Visible = True
                ' This later assignment overrides Enabled = False above, so editability follows
                ' showPGMParam.
                .Enabled = showPGMParam
                .ErrorBackColor = Color.Red
                .ErrorForeColor = Color.White
                ' The pattern is anchored only at the start, but with MaxLength 1 that means the
                ' one character must be a letter or digit.
                .Validation = "^[A-Za-z0-9]"
                .BringToFront()
            End With
            TabControl1.TabPages(5).Controls.Add(lblSerial)
            TabControl1.TabPages(5).Controls.Add(txtSerialLetter)
            With txtPassword
                .Name = "txtPCpgm"
                .Text = PASS.Value.ToString
                .Left = 215
                .Top = 120
                .Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                .Width = 40
                .TextAlign = HorizontalAlignment.Right
                .Width = 40
                .MaxLength = 5
                .Enabled = False
                .Visible = True
                .Enabled = showPGMParam
                .ErrorBackColor = Color.Red
                .ErrorForeColor = Color.White
                ' Accepts whole numbers from 0 to 65535: the first alternative covers up to 59999,
                ' then 60000-64999, 65000-65499, 65500-65529 and 65530-65535. For example 65536
                ' fails because after 6553 only 0-5 may follow, and the end anchor rules out a
                ' sixth digit.
                .Validation = "^([0-5]?\d?\d?\d?\d|6[0-4]\d\d\d|65[0-4]\d\d|655[0-2]\d|6553[0-5])$"
                .BringToFront()
            End With
            TabControl1.TabPages(5).Controls.Add(txtPassword)
        End If

        If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
            ' rowCnt is already 48 here, so this assignment only pins the start of the branch;
            ' these rows need programs to have at least 62 entries, indices 48 to 61.
            rowCnt = 48
            createTabControl("pgm", programs(rowCnt), programTypes(rowCnt), 0, 453, rowCnt, PASS.Value.ToString, 0, 0)
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 453, rowCnt, getNthBit(OPMODE_2, 4, 0), 0, 0)
            rowCnt += 1
            ' From here the rows move to a third column at left 710; rows 48 and 49 stay in the
            ' 453 column.
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, getNthBit(OPMODE_1, 1, 0), 0, 0)
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, getNthBit(OPMODE_3, 2, 0), 0, 0)
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, CANSEL, 0, 0)
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, getNthBit(OPMODE_1, 7, 0), 0, 0)
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, getNthBit(OPMODE_2, 5, 0), 0, 0)
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, IDLE_TIM, 0, 0) 'IDLE_TIM
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, getNthBit(OPMODE_2, 6, 0), 0, 0)
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, MOD_ADDRESS, 0, 0) 'MODBUS Address
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, MTR_SPEED, 0, 0) 'MODBUS SPEED
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, getNthBit(OPMODE_2, 7, 0), 0, 0)
            rowCnt += 1
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, GAS_TIM, 0, 0) 'GAS ENGINE TIME
            rowCnt += 1
            ' No increment follows, so rowCnt ends at 61; it is reset before its next use.
            createTabControl("pgm", programs(rowCnt), "0", 0, 710, rowCnt, low_fuel_warning, 0, 0)

            'Telephone Numbers Forms
            createTabControl("pgm", programsOnlyPC(5), programTypesOnlyPC(5), 5, leftPos, 5, TELNO1, 21, 16)
            createTabControl("pgm", programsOnlyPC(6), programTypesOnlyPC(6), 5, leftPos, 6, TELNO2, 21, 16)
            createTabControl("pgm", programsOnlyPC(7), programTypesOnlyPC(7), 5, leftPos, 7, TELNO3, 21, 16)
            createTabControl("pgm", programsOnlyPC(8), programTypesOnlyPC(8), 5, leftPos, 8, SIID, 21, 21)
        End If


        ' ----------------------------------  WORKOUT SCHEDULE TAB PAGE 2 ----------------------------------------

        Dim lblWeekSchedule As Label = New Label
        With lblWeekSchedule
            .AutoSize = True
            .Visible = True
            .Top = 10
            .Left = 180
            .BringToFront()
            .Text = LocRM.GetString("strGenWeeklySchedule")
        End With
        TabControl1.TabPages(1).Controls.Add(lblWeekSchedule)
        ' Page 2 generating weekly workout table
        Dim x As Integer
        ' The seven weekly rows restart at row 0 on page 1, each with an "on" control at left 50
        ' from the low byte and an "off" control at left 275 from the high byte of the same
        ' WORKOUT entry; the last argument x ties both controls to that entry.
        rowCnt = 0
        For x = 0 To 6
            createTabControlWorkout("work", CStr(x + 1) & " " & LocRM.GetString("strGenOn"), 1, 50, rowCnt, WORKOUT(x).LowByte, x)

            createTabControlWorkout("work", CStr(x + 1) & " " & LocRM.GetString("strGenOff"), 1, 275, rowCnt, WORKOUT(x).HighByte, x)

            ' Debug.WriteLine calls are compiled only into builds with the DEBUG constant defined,
            ' so this trace has no effect in release builds.
            Debug.WriteLine("Start On LowByte  " & WORKOUT(x).LowByte & "   Off High Byte" & WORKOUT(x).HighByte)
            rowCnt += 1

        Next x
        Dim indefText As String
        Dim indefDescription() As String
        Dim indefDescription527() As String

        indefText = LocRM.GetString("strParamIndef")
        ' Headings come from comma-separated resource strings; indefNames must split into no more
        ' than seven parts, since leftPositionIndef has only seven positions and a longer list
        ' would index past its end.
        Dim indefNames() As String = Split(indefText, ",")
        indefDescription = Split(LocRM.GetString("strParamIndefDesc"), ",")
        indefDescription527 = Split(LocRM.GetString("strParamIndefDesc527"), ",")

        Dim leftPositionIndef() As Integer = {110, 240, 340, 460, 540, 600, 675}

        ' Page 3 generating the transducers
        For x = LBound(indefNames) To UBound(indefNames)
            lbl = New Label
            With lbl
                .AutoSize = True
                .Visible = True
                .Top = 15
                .BringToFront()
                .Text = indefNames(x)
                .Left = leftPositionIndef(x)
            End With
            TabControl1.TabPages(2).Controls.Add(lbl)
        Next
        ' INDEF rows start at row 1, not 0, with the header labels placed separately at Top 15.
        rowCnt = 1
        createTabControlInDef("INDEF", "INDEF 0", 2, 70, rowCnt, INDEF(0), indefDescription(0))
        rowCnt += 1
        createTabControlInDef("INDEF", "INDEF 1", 2, 70, rowCnt, INDEF(1), indefDescription(1))
        rowCnt += 1
        createTabControlInDef("INDEF", "INDEF 2", 2, 70, rowCnt, INDEF(2), indefDescription(2))
        rowCnt += 1
        createTabControlInDef("INDEF", "INDEF 3", 2, 70, rowCnt, INDEF(3), indefDescription(3))
        rowCnt += 1
        createTabControlInDef("INDEF", "INDEF 4", 2, 70, rowCnt, INDEF(4), indefDescription(4))
        rowCnt += 1
        createTabControlInDef("INDEF", "INDEF 5", 2, 70, rowCnt, INDEF(5), indefDescription(5))
        rowCnt += 1
        createTabControlInDef("INDEF", "INDEF 6", 2, 70, rowCnt, INDEF(6), indefDescription(6))
        rowCnt += 1
        ' Only 527 and 537 take the eighth description from the 527 resource, which therefore has
        ' to split into at least eight parts; 547 uses the ordinary list like every other device.
        If chooseDevice = "527" Or chooseDevice = "537" Then
            createTabControlInDef("INDEF", "INDEF 7", 2, 70, rowCnt, INDEF(7), indefDescription527(7))
        Else
            createTabControlInDef("INDEF", "INDEF 7", 2, 70, rowCnt, INDEF(7), indefDescription(7))
        End If

        rowCnt += 1

        Dim relText() As String = Split(LocRM.GetString("strParamRelayDef"), ",")
        ' One heading per relay column: the offsets 110, 360 and 610 each sit a little to the
        ' right of the column lefts 70, 325 and 580 used below, and relText must split into at
        ' most three parts.
        Dim leftPositionRel() As Integer = {110, 360, 610}

        ' Generating the relays
        For x = LBound(relText) To UBound(relText)
            lbl = New Label
            With lbl
                .AutoSize = True
                .Visible = True
                .Top = 230
                .BringToFront()
                .Text = relText(x)
                .Left = leftPositionRel(x)
            End With
            TabControl1.TabPages(2).Controls.Add(lbl)
        Next

        ' After the INDEF rows rowCnt is 9, so relays start at row 12. The up and down steps build
        ' three columns: relays 1-2 at left 70 in rows 12-13, relays 3-10 at left 325 in rows
        ' 12-19, and relays 11-18 at left 580 in rows 12-19, covering RELAY_CNF(0) to
        ' RELAY_CNF(17).
        rowCnt += 3
        createTabControlRelDef("RELDEF1", "RELDEF 1", 2, 70, rowCnt, RELAY_CNF(0))
        rowCnt += 1
        createTabControlRelDef("RELDEF2", "RELDEF 2", 2, 70, rowCnt, RELAY_CNF(1))
        ' Stepping back one row puts RELDEF 3 level with RELDEF 1 at row 12.
        rowCnt -= 1
        createTabControlRelDef("RELDEF3", "RELDEF 3", 2, 325, rowCnt, RELAY_CNF(2))
        rowCnt += 1
        createTabControlRelDef("RELDEF4", "RELDEF 4", 2, 325, rowCnt, RELAY_CNF(3))
        rowCnt += 1
        createTabControlRelDef("RELDEF5", "RELDEF 5", 2, 325, rowCnt, RELAY_CNF(4))
        rowCnt += 1
        createTabControlRelDef("RELDEF6", "RELDEF 6", 2, 325, rowCnt, RELAY_CNF(5))
        rowCnt += 1
        createTabControlRelDef("RELDEF7", "RELDEF 7", 2, 325, rowCnt, RELAY_CNF(6))
        rowCnt += 1
        createTabControlRelDef("RELDEF8", "RELDEF 8", 2, 325, rowCnt, RELAY_CNF(7))
        rowCnt += 1
        createTabControlRelDef("RELDEF9", "RELDEF 9", 2, 325, rowCnt, RELAY_CNF(8))
        rowCnt += 1
        createTabControlRelDef("RELDEF10", "RELDEF 10", 2, 325, rowCnt, RELAY_CNF(9))
        ' From row 19 back 7 to row 12, so the third column starts level with the first two.
        rowCnt -= 7
        createTabControlRelDef("RELDEF11", "RELDEF 11", 2, 580, rowCnt, RELAY_CNF(10))
        rowCnt += 1
        createTabControlRelDef("RELDEF12", "RELDEF 12", 2, 580, rowCnt, RELAY_CNF(11))
        rowCnt += 1
        createTabControlRelDef("RELDEF13", "RELDEF 13", 2, 580, rowCnt, RELAY_CNF(12))
        rowCnt += 1
        createTabControlRelDef("RELDEF14", "RELDEF 14", 2, 580, rowCnt, RELAY_CNF(13))
        rowCnt += 1
        createTabControlRelDef("RELDEF15", "RELDEF 15", 2, 580, rowCnt, RELAY_CNF(14))
        rowCnt += 1
        createTabControlRelDef("RELDEF16", "RELDEF 16", 2, 580, rowCnt, RELAY_CNF(15))
        rowCnt += 1
        createTabControlRelDef("RELDEF17", "RELDEF 17", 2, 580, rowCnt, RELAY_CNF(16))
        rowCnt += 1
        createTabControlRelDef("RELDEF18", "RELDEF 18", 2, 580, rowCnt, RELAY_CNF(17))
        rowCnt += 1

        'Generating the oil pressure and temperature knot tables
        Dim resText As String = "ohms"
        If language = "tr" Then
            resText = "ohm"
        End If
        ' Oil rows run 131-136 and temperature rows 137-142; each row pairs a resistance control
        ' with its value control. Only the first row of each table passes the title and column
        ' captions, later rows pass empty strings.
        rowCnt = 131
        createTabControlSensor("OIL_TBL_", LocRM.GetString("strOilPress"), LocRM.GetString("lblResValue"), "0", resText, 3, 110, rowCnt, CStr(OIL_TBL(0).Resistor), "")
        createTabControlSensor("OIL_TBL_1", "", LocRM.GetString("lblOilPress"), "0", "bar", 3, 190, rowCnt, CStr(OIL_TBL(0).Value), "")
        rowCnt += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", resText, 3, 110, rowCnt, CStr(OIL_TBL(1).Resistor), "")
        ' Oil rows 1 to 5 pass "x0.1" where oil row 0 and all temperature rows pass "0";
        ' resistance controls use the OIL_TBL_ or TEMP_TBL_ prefix, values use OIL_TBL_1 or
        ' TEMP_TBL_2.
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 3, 190, rowCnt, CStr(OIL_TBL(1).Value), "")
        rowCnt += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", resText, 3, 110, rowCnt, CStr(OIL_TBL(2).Resistor), "")
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 3, 190, rowCnt, CStr(OIL_TBL(2).Value), "")
        rowCnt += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", resText, 3, 110, rowCnt, CStr(OIL_TBL(3).Resistor), "")
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 3, 190, rowCnt, CStr(OIL_TBL(3).Value), "")
        rowCnt += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", resText, 3, 110, rowCnt, CStr(OIL_TBL(4).Resistor), "")
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 3, 190, rowCnt, CStr(OIL_TBL(4).Value), "")
        rowCnt += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", resText, 3, 110, rowCnt, CStr(OIL_TBL(5).Resistor), "")
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 3, 190, rowCnt, CStr(OIL_TBL(5).Value), "")
        rowCnt += 1
        createTabControlSensor("TEMP_TBL_", LocRM.GetString("strCoolantTemp"), LocRM.GetString("lblResValue"), "0", resText, 3, 400, rowCnt, CStr(TEMP_TBL(0).Resistor), "")

        createTabControlSensor("TEMP_TBL_2", "", LocRM.GetString("lblCoolantTemp"), "0", "°C", 3, 480, rowCnt, CStr(TEMP_TBL(0).Value), "")

        rowCnt += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", resText, 3, 400, rowCnt, CStr(TEMP_TBL(1).Resistor), "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 3, 480, rowCnt, CStr(TEMP_TBL(1).Value), "")
        rowCnt += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", resText, 3, 400, rowCnt, CStr(TEMP_TBL(2).Resistor), "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 3, 480, rowCnt, CStr(TEMP_TBL(2).Value), "")
        rowCnt += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", resText, 3, 400, rowCnt, CStr(TEMP_TBL(3).Resistor), "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 3, 480, rowCnt, CStr(TEMP_TBL(3).Value), "")
        rowCnt += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", resText, 3, 400, rowCnt, CStr(TEMP_TBL(4).Resistor), "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 3, 480, rowCnt, CStr(TEMP_TBL(4).Value), "")
        rowCnt += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", resText, 3, 400, rowCnt, CStr(TEMP_TBL(5).Resistor), "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 3, 480, rowCnt, CStr(TEMP_TBL(5).Value), "")
        rowCnt += 1

        ' ---------------------------------------------------------------------
        'Create two GROUP boxes:
        Dim myGroupBox As New GroupBox
        ' The two boxes span x 20-300 and 320-600, which contain the oil columns at 110 and 190
        ' and the temperature columns at 400 and 480 respectively; both go on page 3 with the
        ' sensor rows.
        myGroupBox.Top = 0 : myGroupBox.Left = 20 : myGroupBox.Width = 280 : myGroupBox.Height = 180
        myGroupBox.SendToBack()
        TabControl1.TabPages(3).Controls.Add(myGroupBox)

        myGroupBox = New GroupBox
        myGroupBox.Top = 0 : myGroupBox.Left = 320 : myGroupBox.Width = 280 : myGroupBox.Height = 180
        myGroupBox.SendToBack()
        TabControl1.TabPages(3).Controls.Add(myGroupBox)

        ' Counter rows on page 4 restart at 0, and generalCounters is indexed by the same rowCnt
        ' that positions the row.
        rowCnt = 0

        'Creating timers
        If language = "en" Then
            createTabControlCounters(4, "counter" & CStr(rowCnt), generalCounters(rowCnt), CStr(SERV_ENG), rowCnt, 155, "hours")
            rowCnt += 1
            ' FormatNumber with 2 shows SERV_TIME with two decimals, while SERV_ENG above is shown
            ' through CStr as it is.
            createTabControlCounters(4, "counter" & CStr(rowCnt), generalCounters(rowCnt), FormatNumber(SERV_TIME, 2), rowCnt, 155, "days")
            rowCnt += 1
        ElseIf language = "tr" Then
            createTabControlCounters(4, "counter" & CStr(rowCnt), generalCounters(rowCnt), CStr(SERV_ENG), rowCnt, 155, "saat")
            rowCnt += 1
            createTabControlCounters(4, "counter" & CStr(rowCnt), generalCounters(rowCnt), FormatNumber(SERV_TIME, 2), rowCnt, 155, "gün")
            rowCnt += 1
        End If


        ' When language is neither "en" nor "tr", the two service rows above are skipped and
        ' rowCnt is still 0 here, so this row takes generalCounters(0) as its caption and every
        ' later caption shifts by two.
        createTabControlCounters(4, "counter" & CStr(rowCnt), generalCounters(rowCnt), CStr(ENG_CRANK), rowCnt, 155, "")
        rowCnt += 1
        createTabControlCounters(4, "counter" & CStr(rowCnt), generalCounters(rowCnt), CStr(GEN_RUN), rowCnt, 155, "")
        rowCnt += 1
        createTabControlCounters(4, "counter" & CStr(rowCnt), generalCounters(rowCnt), CStr(GEN_LOAD), rowCnt, 155, "")
        rowCnt += 1

        ' journalCount is the highest journal index read: 11 gives twelve entries, indices 0-11,
        ' and 31 gives thirty-two.
        If chooseDevice <> "527" And chooseDevice <> "537" And chooseDevice <> "547" Then
            journalCount = 11
        Else
            journalCount = 31
        End If
        Dim jrNumber As Integer = 1
        ' The two loops walk JOURNALS as a ring starting at LAST_JR: first down to 0, then from
        ' journalCount down to LAST_JR + 1. With journalCount 11 and LAST_JR 3 the order is 3, 2,
        ' 1, 0, 11, 10, ..., 4, shown as JOURNAL1 to JOURNAL12, each index once.
        For x = LAST_JR To 0 Step -1
            ' For a String, VB treats Nothing and "" as equal in this comparison, so both take the
            ' Else branch, which leaves out the Trim call and the trailing text.
            If JOURNALS(x).Definition <> Nothing Then
                ' Fields are joined as they are, with no zero padding, so single-digit values show
                ' one digit; the runs of spaces keep date, time and type apart within one text.
                createTabControlCounters(4, "counter" & CStr(rowCnt), "JOURNAL" & CStr(jrNumber), JOURNALS(x).Day & "." & JOURNALS(x).Month & "." & JOURNALS(x).Year & "           " & JOURNALS(x).Hour & ":" & JOURNALS(x).Minute & "." & JOURNALS(x).Second & "          " & JOURNALS(x).Type & " " & JOURNALS(x).Definition.Trim, rowCnt, 155, "")
            Else
                createTabControlCounters(4, "counter" & CStr(rowCnt), "JOURNAL" & CStr(jrNumber), JOURNALS(x).Day & "." & JOURNALS(x).Month & "." & JOURNALS(x).Year & "           " & JOURNALS(x).Hour & ":" & JOURNALS(x).Minute & "." & JOURNALS(x).Second & "          " & JOURNALS(x).Type, rowCnt, 155, "")
            End If
            rowCnt += 1
            jrNumber += 1
        Next
        ' If LAST_JR equals journalCount this loop does not run, and the first loop alone covers
        ' every entry.
        For x = journalCount To LAST_JR + 1 Step -1
            If JOURNALS(x).Definition <> Nothing Then
                createTabControlCounters(4, "counter" & CStr(rowCnt), "JOURNAL" & CStr(jrNumber), JOURNALS(x).Day & "." & JOURNALS(x).Month & "." & JOURNALS(x).Year & "           " & JOURNALS(x).Hour & ":" & JOURNALS(x).Minute & "." & JOURNALS(x).Second & "          " & JOURNALS(x).Type & " " & JOURNALS(x).Definition.Trim, rowCnt, 155, "")
            Else
                createTabControlCounters(4, "counter" & CStr(rowCnt), "JOURNAL" & CStr(jrNumber), JOURNALS(x).Day & "." & JOURNALS(x).Month & "." & JOURNALS(x).Year & "           " & JOURNALS(x).Hour & ":" & JOURNALS(x).Minute & "." & JOURNALS(x).Second & "          " & JOURNALS(x).Type, rowCnt, 155, "")
            End If
            rowCnt += 1
            jrNumber += 1
        Next

        ' Re-enabled only once every page, including the journal rows, has been built.
        MenuItem10.Enabled = True

    End Sub

End Class
