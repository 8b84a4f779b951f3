' Reads the values shown on tab pages 0 to 6 of TabControl1 back into the form's parameter fields,
' then calls overWriteProgramMessage527. restoreParameters walks each tab's Controls collection in
' order and uses a running counter to map the nth TextBox or ComboBox on that tab to one fixed
' field, so a control's position in that collection, not its name, decides which field it feeds.
' Most text passes through formatDataValueReverse with a scale argument, and some results are then
' split into low and high bytes or cut into binary digit strings. The last tab also packs
' single-bit and two-bit fields from the earlier tabs into the four OPMODE bytes, so it depends on
' tabs 0 to 2 having been read first.
Partial Public Class frmParameters547
    Inherits System.Windows.Forms.Form

    Private Sub restoreParameters()

        Dim d As Control
        Dim cmb As ComboBox
        ' sayac counts matching controls on the current tab and picks the target field; it is
        ' reset before each tab except tab 4, which starts it at 131.
        Dim sayac As Integer = 0
        ' arac is the WORKOUT index on tab 3, advanced once per group of four combo boxes.
        Dim arac As Integer = 0

        ' Only TextBoxes advance sayac here, so labels and other controls can sit anywhere in the
        ' collection. Adding, removing or reordering a text box shifts every later field by one.
        For Each d In TabControl1.TabPages(0).Controls


            ' Matching on the exact type name skips subclasses of TextBox.
            If d.GetType().ToString() = "System.Windows.Forms.TextBox" Then

                If sayac = 0 Then
                    ' formatDataValueReverse throws on empty or non-numeric text. That stops the
                    ' whole method before the later tabs are read and before
                    ' overWriteProgramMessage527 runs.
                    lcd_contrast = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 1 Then
                    secondaryLang = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 2 Then
                    opmode1_4 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 3 Then
                    opmode4_67 = formatDataValueReverse(d.Text, "1")
                    ' The binary text of opmode4_67 is cut to its last two characters. OPMODE_4
                    ' later uses them as its top two bits. LongToBinary must return at least two
                    ' characters, or Substring throws.
                    cevrilen1Opmode4_67 = LongToBinary(opmode4_67, True)
                    cevrilen2Opmode4_67 = cevrilen1Opmode4_67.Substring(cevrilen1Opmode4_67.Length - 2, 2)
                    sayac += 1
                ElseIf sayac = 4 Then
                    HOLDOFF = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 5 Then
                    HORN_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 6 Then
                    opmode1_7 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 7 Then
                    opmode1_2 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 8 Then
                    opmode1_5 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 9 Then
                    ExerStartDay = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 10 Then
                    ExerDuration = formatDataValueReverse(d.Text, "x10")
                    sayac += 1
                ElseIf sayac = 11 Then
                    opmode2_1 = formatDataValueReverse(d.Text, "1")
                    cevrilen1Opmode2_1 = LongToBinary(opmode2_1, True)
                    ' Only the last binary digit is kept, and OPMODE_2 later uses it as one bit.
                    cevrilen2Opmode2_1 = cevrilen1Opmode2_1.Substring(cevrilen1Opmode2_1.Length - 1, 1)
                    sayac += 1
                ElseIf sayac = 12 Then
                    opmode3_01 = formatDataValueReverse(d.Text, "1")
                    cevrilen1Opmode3_01 = LongToBinary(opmode3_01, True)
                    ' The last two binary digits become the two lowest bits of OPMODE_3.
                    cevrilen2Opmode3_01 = cevrilen1Opmode3_01.Substring(cevrilen1Opmode3_01.Length - 2, 2)
                    sayac += 1
                ElseIf sayac = 13 Then
                    opmode1_6 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 14 Then
                    opmode1_1 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 15 Then
                    opmode4_01 = formatDataValueReverse(d.Text, "1")
                    cevrilen1Opmode4_01 = LongToBinary(opmode4_01, True)
                    ' The last two binary digits become the two lowest bits of OPMODE_4.
                    cevrilen2Opmode4_01 = cevrilen1Opmode4_01.Substring(cevrilen1Opmode4_01.Length - 2, 2)
                    sayac += 1
                ElseIf sayac = 16 Then
                    opmode2_0 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 17 Then
                    opmode2_6 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 18 Then
                    opmode2_7 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 19 Then
                    MOD_ADDRESS = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 20 Then
                    opmode4_4 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 21 Then
                    opmode4_5 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 22 Then
                    MAX_RUNTIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 23 Then
                    CLK_ADJ = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 24 Then
                    VOLT_HYST = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 25 Then
                    opmode2_5 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 26 Then
                    ' sayac is not advanced in this branch. Any further text box on this tab lands
                    ' here again, and the last one's value is the one kept.
                    crank_teeth_count = formatDataValueReverse(d.Text, "1")

                End If

            End If

        Next

        sayac = 0
        ' On this tab the type test uses Contains, so any type whose full name includes this text
        ' also counts as a text box.
        For Each d In TabControl1.TabPages(1).Controls

            If (d.GetType().ToString().Contains("System.Windows.Forms.TextBox")) Then

                If (sayac = 0) Then
                    ' RATIO keeps the parsed value and also its low and high bytes, as computed by
                    ' loByte and hiByte, so the three members match after this step.
                    RATIO.Value = formatDataValueReverse(d.Text, "1")
                    RATIO.LowByte = loByte(RATIO.Value)
                    RATIO.HighByte = hiByte(RATIO.Value)
                    sayac += 1

                ElseIf (sayac = 1) Then
                    OVERCURR.Value = formatDataValueReverse(d.Text, "1")
                    OVERCURR.LowByte = loByte(OVERCURR.Value)
                    OVERCURR.HighByte = hiByte(OVERCURR.Value)
                    sayac += 1

                ElseIf (sayac = 2) Then
                    EXC_POWER.Value = formatDataValueReverse(d.Text, "1")
                    EXC_POWER.LowByte = loByte(EXC_POWER.Value)
                    EXC_POWER.HighByte = hiByte(EXC_POWER.Value)
                    sayac += 1

                ElseIf (sayac = 3) Then
                    OVL_TIMOUT = formatDataValueReverse(d.Text, "1")
                    sayac += 1

                ElseIf (sayac = 4) Then
                    MAINS_LOW = formatDataValueReverse(d.Text, "x2")
                    sayac += 1

                ElseIf (sayac = 5) Then
                    MAINS_HIGH = formatDataValueReverse(d.Text, "x2")
                    sayac += 1

                ElseIf (sayac = 6) Then

                    GEN_LOW = formatDataValueReverse(d.Text, "x2")
                    sayac += 1
                ElseIf (sayac = 7) Then
                    GEN_HIGH = formatDataValueReverse(d.Text, "x2")
                    sayac += 1
                ElseIf (sayac = 8) Then
                    BAT_LOW = formatDataValueReverse(d.Text, "x0.2")
                    sayac += 1

                ElseIf (sayac = 9) Then

                    BAT_WARN = formatDataValueReverse(d.Text, "x0.2")
                    sayac += 1

                ElseIf (sayac = 10) Then
                    BAT_STOP = formatDataValueReverse(d.Text, "x0.2")
                    sayac += 1

                ElseIf (sayac = 11) Then
                    LINE_TIM = formatDataValueReverse(d.Text, "x0.5")
                    sayac += 1

                ElseIf (sayac = 12) Then
                    GC_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1

                ElseIf (sayac = 13) Then
                    MC_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1

                ElseIf (sayac = 14) Then

                    opmode4_2 = formatDataValueReverse(d.Text, "1")
                    sayac += 1

                ElseIf (sayac = 15) Then
                    shed_low = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf (sayac = 16) Then
                    shed_high = formatDataValueReverse(d.Text, "1")
                    ' Text boxes past the seventeenth match no branch and are ignored.
                    sayac += 1
                End If
            End If

        Next

        sayac = 0

        For Each d In TabControl1.TabPages(2).Controls

            If d.GetType().ToString() = "System.Windows.Forms.TextBox" Then

                If sayac = 0 Then
                    FR_L_STOP = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 1 Then
                    FR_L_WARN = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 2 Then
                    FR_H_WARN = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 3 Then
                    FR_H_STOP = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 4 Then
                    OIL_WARN = formatDataValueReverse(d.Text, "x0.1")
                    sayac += 1
                ElseIf sayac = 5 Then
                    OIL_STOP = formatDataValueReverse(d.Text, "x0.1")
                    sayac += 1
                ElseIf sayac = 6 Then
                    TEMP_WARN = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 7 Then
                    TEMP_STOP = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 8 Then
                    OIL_SENSOR = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 9 Then
                    TEMP_SENSOR = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 10 Then
                    HEAT_TEMP = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 11 Then
                    engine_start_delay = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 12 Then
                    PREH_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 13 Then
                    START_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 14 Then
                    ST_WT_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 15 Then
                    HEAT_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 16 Then
                    COOL_TIM = formatDataValueReverse(d.Text, "x0.5")
                    sayac += 1
                ElseIf sayac = 17 Then
                    STOP_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 18 Then
                    STARTS = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 19 Then
                    opmode1_0 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 20 Then
                    SERV_HOURS = formatDataValueReverse(d.Text, "x50")
                    sayac += 1

                ElseIf sayac = 21 Then
                    SERV_PER = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 22 Then
                    opmode3_2 = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 23 Then
                    CANSEL = formatDataValueReverse(d.Text, "1")
                    sayac += 1

                ElseIf sayac = 24 Then
                    MTR_SPEED = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 25 Then
                    IDLE_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 26 Then
                    GAS_TIM = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 27 Then
                    low_fuel_warning = formatDataValueReverse(d.Text, "1")
                    sayac += 1
                ElseIf sayac = 28 Then
                    low_fuel_shutdown = formatDataValueReverse(d.Text, "1")
                    sayac += 1

                ElseIf sayac = 29 Then
                    ' PASS is split into low and high bytes in the same way as RATIO, OVERCURR and
                    ' EXC_POWER.
                    PASS.Value = formatDataValueReverse(d.Text, "1")
                    PASS.LowByte = loByte(PASS.Value)
                    PASS.HighByte = hiByte(PASS.Value)
                    sayac += 1

                End If

            End If
        Next


        sayac = 0
        ' On this tab text boxes are ignored and only combo boxes drive sayac and arac.
        arac = 0

        For Each d In TabControl1.TabPages(3).Controls
            If d.GetType().ToString() = "System.Windows.Forms.TextBox" Then

            ElseIf d.GetType().ToString() = "System.Windows.Forms.ComboBox" Then
                Dim cmbS As ComboBox
                cmbS = d

                ' In VB a variable declared inside a loop body without an initializer keeps its
                ' value from one pass to the next. That is how lowbyte, set on one combo box, is
                ' still there when the next combo box adds lowbyte2.
                Dim lowbyte, highbyte, lowbyte2, highbyte2 As Integer

                ' Each WORKOUT entry takes four combo boxes in a row. The first and third give
                ' (SelectedIndex + 1) * 6, and the second and fourth add their raw SelectedIndex.
                ' For example, indexes 2 and 4 give a low byte of 18 + 4 = 22.
                If sayac Mod 4 = 0 Then
                    lowbyte = (cmbS.SelectedIndex + 1) * 6
                    Debug.WriteLine("LowByte İlki    " & cmbS.SelectedIndex)
                ElseIf sayac Mod 4 = 1 Then
                    lowbyte2 = cmbS.SelectedIndex
                    Debug.WriteLine("LowByte ikinci    " & cmbS.SelectedIndex)
                ElseIf sayac Mod 4 = 2 Then
                    highbyte = (cmbS.SelectedIndex + 1) * 6
                    Debug.WriteLine("LowByte  ucuncu   " & cmbS.SelectedIndex)
                ElseIf sayac Mod 4 = 3 Then
                    highbyte2 = cmbS.SelectedIndex
                    Debug.WriteLine("LowByte  Dorduncu   " & cmbS.SelectedIndex)
                End If

                ' The byte is only written once both of its combo boxes have been read. arac moves
                ' on only after the high byte, so WORKOUT needs one entry for every four combo
                ' boxes on the tab.
                If sayac Mod 4 = 1 Then
                    WORKOUT(arac).LowByte = lowbyte + lowbyte2
                ElseIf sayac Mod 4 = 3 Then
                    WORKOUT(arac).HighByte = highbyte + highbyte2
                    arac += 1
                End If
                sayac += 1

            End If

        Next
        ' On this tab the counter starts at 131, not zero. The twelve text boxes from 131 to
        ' 142 fill six OIL_TBL entries, alternating resistor and value. From 143 on, they fill
        ' TEMP_TBL the same way. For example, 134 gives index (3 \ 2) = 1, and since 3 is odd it
        ' sets OIL_TBL(1).Value.
        sayac = 131
        For Each d In TabControl1.TabPages(4).Controls
            If d.GetType().ToString() = "System.Windows.Forms.TextBox" Then
                ' Longer text is cut to its last five characters, and the text box itself is
                ' changed. For example, "123456" becomes "23456".
                If d.Text.Length > 5 Then d.Text = d.Text.Substring(d.Text.Length - 5, 5)

                ' The value is clamped to 0 through 65535 and written back to the box, so after
                ' the call the form shows the clamped value. Convert.ToInt64 throws on non-numeric
                ' text.
                If Convert.ToInt64(d.Text) > 65535 Then d.Text = "65535"
                If Convert.ToInt64(d.Text) < 0 Then d.Text = "0"

                If sayac >= 131 And sayac <= 142 Then
                    Dim indexR As Integer
                    indexR = (sayac - 131) \ 2
                    If (sayac - 131) Mod 2 = 0 Then
                        ' Resistor entries are passed a scale of 0, while OIL_TBL values use
                        ' "x0.1". In TEMP_TBL both members use 0.
                        OIL_TBL(indexR).Resistor = formatDataValueReverse(d.Text, 0)
                    Else
                        OIL_TBL(indexR).Value = formatDataValueReverse(d.Text, "x0.1")
                    End If
                ElseIf sayac > 142 Then
                    Dim indexR As Integer
                    ' Counting restarts at 143 for TEMP_TBL, so 143 and 144 fill TEMP_TBL(0) and
                    ' 145 starts TEMP_TBL(1). TEMP_TBL needs an entry for every two text boxes
                    ' after the twelfth.
                    indexR = (sayac - 143) \ 2

                    If (sayac - 143) Mod 2 = 0 Then
                        TEMP_TBL(indexR).Resistor = formatDataValueReverse(d.Text, 0)

                    Else
                        TEMP_TBL(indexR).Value = formatDataValueReverse(d.Text, 0)
                    End If

                End If
                sayac += 1

            End If
        Next

        sayac = 0
        For Each d In TabControl1.TabPages(5).Controls

            ' On this tab only combo boxes are read, so text boxes do not move sayac.
            If d.GetType().ToString() = "System.Windows.Forms.ComboBox" Then

                cmb = d
                ' Like the block variables on tab 3, s1 to s6 keep their values between passes.
                ' The sixth combo box of a group can therefore join the pieces stored by the five
                ' before it.
                Dim s1, s2, s3, s4, s5, s6 As String

                ' The first 48 combo boxes fill INDEF(0) to INDEF(7) in groups of six. Any
                ' combo box after that goes to RELAY_CNF, so the one at sayac 49 sets
                ' RELAY_CNF(1).
                If sayac < 48 Then

                    Select Case sayac Mod 6
                        Case 0
                            ' "000" is put in front before the last two characters are taken, so
                            ' s1 is always two digits even when cBIN gives one.
                            s1 = "000" & cBIN(cmb.SelectedIndex)
                            s1 = s1.Substring(s1.Length - 2, 2)
                        Case 1
                            s2 = "000" & cBIN(cmb.SelectedIndex)
                            s2 = s2.Substring(s2.Length - 2, 2)
                        Case 2
                            ' s3 to s6 are used exactly as cBIN returns them, so each of them must
                            ' be one binary digit for the six pieces to line up as a byte.
                            s3 = cBIN(cmb.SelectedIndex)
                        Case 3
                            s4 = cBIN(cmb.SelectedIndex)
                        Case 4
                            s5 = cBIN(cmb.SelectedIndex)
                        Case 5
                            s6 = cBIN(cmb.SelectedIndex)
                            ' s6 is the most significant piece. If s1 = "01", s2 = "10" and s3 to
                            ' s6 are "1", "0", "0", "1", the text is "10011001" and INDEF gets
                            ' 153. sayac \ 6 maps sayac 5 to INDEF(0) and sayac 47 to INDEF(7).
                            INDEF(sayac \ 6) = Convert.ToInt16(s6 & s5 & s4 & s3 & s2 & s1, 2)
                    End Select
                Else
                    ' RELAY_CNF stores the raw SelectedIndex, starting at RELAY_CNF(0) for the
                    ' forty-ninth combo box.
                    RELAY_CNF(sayac - 48) = cmb.SelectedIndex
                End If
                sayac += 1
            End If

        Next

        sayac = 0
        For Each d In TabControl1.TabPages(6).Controls

            If d.GetType().ToString() = "System.Windows.Forms.TextBox" Then

                If sayac = 0 Then


                    Dim HOURS_Long As Long
                    ' The entered hours (with their two decimals) are scaled by 100, then split into
                    ' units of 1048576, 4096 and 16, plus a remainder from 0 to 15. For 60 hours,
                    ' 6000 gives hour = 1 with 1904 left, then minute = 119 and xminute = 0.
                    HOURS_Long = formatDataValueReverse(d.Text, "x0.01")

                    Dim day, hour, minute As Integer
                    Dim xday, xhour, xminute As Double

                    ' day and hour keep their default 0 when the total is below their unit. For
                    ' example, 1052672 gives day = 1 with 4096 left, then hour = 1, minute = 0 and
                    ' xminute = 0.
                    If HOURS_Long >= 1048576 Then
                        day = HOURS_Long \ 1048576
                        xday = (HOURS_Long) Mod (1048576)
                        hour = (HOURS_Long - (day * 1048576)) \ 4096
                        xhour = (HOURS_Long - (day * 1048576)) Mod 4096
                        minute = ((HOURS_Long - (day * 1048576)) - (hour * 4096)) \ 16
                        xminute = ((HOURS_Long - (day * 1048576)) - (hour * 4096)) Mod 16
                    ElseIf HOURS_Long >= 4096 And HOURS_Long < 1048576 Then
                        hour = HOURS_Long \ 4096
                        xhour = (HOURS_Long) Mod (4096)
                        minute = (HOURS_Long - (hour * 4096)) \ 16
                        xminute = (HOURS_Long - (hour * 4096)) Mod 16
                    ElseIf HOURS_Long < 4096 Then
                        ' Below 4096 only minute and xminute are set, so both HOURS_Byte43 and
                        ' HOURS_Byte44 become 0.
                        minute = HOURS_Long \ 16
                        xminute = (HOURS_Long) Mod (16)
                    End If


                    Dim cevrilentime As String

                    cevrilentime = ""

                    ' xminute sets how many low bits of the 16-bit pattern are cleared. A value of 0
                    ' leaves all ones, 3 clears the lowest three bits and 16 clears them all. With
                    ' xminute = 0 both pattern bytes become 255.
                    If xminute = 0 Then cevrilentime = "1111111111111111"
                    ' Mod 16 keeps xminute between 0 and 15 for a non-negative total. If no case
                    ' matches, cevrilentime stays empty and the Substring calls below throw.
                    If xminute = 1 Then cevrilentime = "1111111111111110"
                    If xminute = 2 Then cevrilentime = "1111111111111100"
                    If xminute = 3 Then cevrilentime = "1111111111111000"
                    If xminute = 4 Then cevrilentime = "1111111111110000"
                    If xminute = 5 Then cevrilentime = "1111111111100000"
                    If xminute = 6 Then cevrilentime = "1111111111000000"
                    If xminute = 7 Then cevrilentime = "1111111110000000"
                    If xminute = 8 Then cevrilentime = "1111111100000000"
                    If xminute = 9 Then cevrilentime = "1111111000000000"
                    If xminute = 10 Then cevrilentime = "1111110000000000"
                    If xminute = 11 Then cevrilentime = "1111100000000000"
                    If xminute = 12 Then cevrilentime = "1111000000000000"
                    If xminute = 13 Then cevrilentime = "1110000000000000"
                    If xminute = 14 Then cevrilentime = "1100000000000000"
                    If xminute = 15 Then cevrilentime = "1000000000000000"
                    If xminute = 16 Then cevrilentime = "0000000000000000"
                    ' The first eight characters form HOURS_Byte40 and the last eight form
                    ' HOURS_Byte41. For xminute = 3 this gives 255 and 248.
                    HOURS_Byte40 = Convert.ToInt16(cevrilentime.Substring(0, 8), 2)
                    HOURS_Byte41 = Convert.ToInt16(cevrilentime.Substring(8, 8), 2)
                    ' A zero count is written as zero too.
                    If minute >= 0 Then HOURS_Byte42 = minute
                    If hour >= 0 Then HOURS_Byte43 = hour
                    If day >= 0 Then HOURS_Byte44 = day

                    ' sayac is advanced before the OPMODE bytes are built, so the next text box
                    ' goes to TELNO1 whatever happens below.
                    sayac += 1
                    ' Each field's text is joined most significant bit first and read as base 2,
                    ' so every piece must print as "0" or "1". If only opmode1_0 is 1, the text is
                    ' "00000001" and OPMODE_1 is 1.
                    OPMODE_1 = Convert.ToInt16(opmode1_7.ToString &
                                               opmode1_6.ToString &
                                               opmode1_5.ToString &
                                               opmode1_4.ToString &
                                               opmode1_3.ToString &
                                               opmode1_2.ToString &
                                               opmode1_1.ToString &
                                               opmode1_0.ToString, 2)

                    ' The joined text is read as one binary number. The width of each piece
                    ' therefore sets the bit positions of every piece to its left, and
                    ' cevrilen2Opmode2_1 supplies bit 1.
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString &
                                             opmode2_6.ToString &
                                               opmode2_5.ToString &
                                               opmode2_4.ToString &
                                               cevrilen2Opmode2_23.ToString &
                                               cevrilen2Opmode2_1 &
                                               opmode2_0.ToString, 2)

                    ' The two-character cevrilen2Opmode3_01 from tab 0 fills the two lowest bits
                    ' of OPMODE_3.
                    OPMODE_3 = Convert.ToInt16(opmode3_7.ToString &
                                             opmode3_6.ToString &
                                               opmode3_5.ToString &
                                               opmode3_4.ToString &
                                               opmode3_3.ToString &
                                               opmode3_2.ToString &
                                               cevrilen2Opmode3_01.ToString, 2)

                    ' The two-character strings from tab 0 fill both ends of OPMODE_4, bits 7 and
                    ' 6 at the left and bits 1 and 0 at the right, with four single digits between
                    ' them.
                    OPMODE_4 = Convert.ToInt16(cevrilen2Opmode4_67 &
                                             opmode4_5.ToString &
                                               opmode4_4.ToString &
                                               opmode4_3.ToString &
                                               opmode4_2.ToString &
                                               cevrilen2Opmode4_01.ToString, 2)
                ElseIf sayac = 1 Then
                    ' The phone and ID fields take the raw text without formatDataValueReverse.
                    TELNO1 = d.Text
                    sayac += 1
                ElseIf sayac = 2 Then
                    ' Fields follow control order, so the second text box after the hours fills
                    ' TELNO3 and the third fills TELNO2.
                    TELNO3 = d.Text
                    sayac += 1
                ElseIf sayac = 3 Then
                    TELNO2 = d.Text
                    sayac += 1
                ElseIf sayac = 4 Then
                    SIID = d.Text
                    sayac += 1
                End If
            End If

        Next

        ' This runs once, after every tab above has updated its fields.
        Call overWriteProgramMessage527()
    End Sub

End Class
