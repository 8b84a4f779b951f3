' Reads the settings shown on the tabs of TabControl1 back into shared parameter variables, bit
' fields and low/high byte pairs, then calls a write routine chosen by chooseDevice.
' restoreParameters527 walks each tab page's controls in collection order and uses a running
' counter g to decide what each TextBox or ComboBox feeds, so the control order on each page is
' the field mapping. Page 0 fills scalar settings and the single-bit parts packed into OPMODE_1
' and OPMODE_2. Page 1 pairs ComboBoxes into WORKOUT bytes, page 2 packs INDEF words and
' RELAY_CNF, page 3 fills OIL_TBL and TEMP_TBL, and page 5 fills exercise, hour-counter, OPMODE_3
' and identity values. Every variable is set before the final overWriteProgramMessage307 or
' overWriteProgramMessage527 call.
Partial Public Class frmParameters
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments and returns nothing: it reads only form controls and chooseDevice and
    ''' writes only shared variables. An exception from any conversion leaves this method before the
    ''' final write call, with the variables set so far already changed.
    ''' </summary>
    Private Sub restoreParameters527()

        ' g is reset before each page loop and counts only the controls that loop matches, so it
        ' is a position within that page's filtered controls. h counts the WORKOUT entries
        ' completed.
        Dim g As Integer = 0
        Dim h As Integer = 0
        ' Row index into OIL_TBL or TEMP_TBL, computed from g on page 3.
        Dim t As Integer
        ' The SixBit strings live across loop iterations so the sixth ComboBox of a group can join
        ' the digits left by the five before it.
        Dim SixBit6 As String
        Dim SixBit1 As String
        Dim SixBit2 As String
        Dim SixBit3 As String
        Dim SixBit4 As String
        Dim SixBit5 As String

        ' Only controls whose exact type name is TextBox advance g, so a subclass or other control
        ' type is skipped. Reordering TextBoxes on this page in the designer would shift every
        ' assignment below.
        For Each cBase As Control In TabControl1.TabPages.Item(0).Controls
            If (cBase.GetType.ToString = "System.Windows.Forms.TextBox") Then
                If g = 0 Then
                    ' The same g picks both the target variable and its format entry in
                    ' programTypes, so programTypes must follow the control order. RATIO keeps the
                    ' converted value and its loByte/hiByte split.
                    RATIO.Value = formatDataValueReverse(cBase.Text, programTypes(g))
                    RATIO.LowByte = loByte(RATIO.Value)
                    RATIO.HighByte = hiByte(RATIO.Value)
                    g = g + 1
                ElseIf g = 1 Then
                    opmode2_23 = formatDataValueReverse(cBase.Text, programTypes(g))
                    ' Only the last two characters of LongToBinary's result are kept. They later
                    ' fill the two digit positions for bits 3 and 2 of OPMODE_2, and Substring
                    ' throws if the string is shorter than two characters.
                    cevrilen1Opmode2_23 = LongToBinary(opmode2_23, True)
                    cevrilen2Opmode2_23 = cevrilen1Opmode2_23.Substring(cevrilen1Opmode2_23.Length - 2, 2)
                    g = g + 1
                ElseIf g = 2 Then
                    OVERCURR.Value = formatDataValueReverse(cBase.Text, programTypes(g))
                    OVERCURR.LowByte = loByte(OVERCURR.Value)
                    OVERCURR.HighByte = hiByte(OVERCURR.Value)
                    g = g + 1
                ElseIf g = 3 Then
                    EXC_POWER.Value = formatDataValueReverse(cBase.Text, programTypes(g))
                    EXC_POWER.LowByte = loByte(EXC_POWER.Value)
                    EXC_POWER.HighByte = hiByte(EXC_POWER.Value)
                    g = g + 1
                ElseIf g = 4 Then
                    ' Positions 4 to 47 each store one converted value in a plain variable, with
                    ' no byte split made here.
                    MAINS_LOW = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 5 Then
                    MAINS_HIGH = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 6 Then
                    GEN_LOW = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 7 Then
                    GEN_HIGH = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 8 Then
                    FR_L_STOP = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 9 Then
                    FR_L_WARN = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 10 Then
                    FR_H_WARN = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 11 Then
                    FR_H_STOP = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 12 Then
                    BAT_LOW = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 13 Then
                    BAT_WARN = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 14 Then
                    BAT_STOP = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1

                ElseIf g = 15 Then
                    OIL_WARN = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 16 Then
                    OIL_STOP = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 17 Then
                    TEMP_WARN = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 18 Then
                    TEMP_STOP = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 19 Then
                    OIL_SENSOR = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 20 Then
                    TEMP_SENSOR = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 21 Then
                    VOLT_HYST = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 22 Then
                    HEAT_TEMP = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 23 Then
                    HOLDOFF = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 24 Then
                    OVL_TIMOUT = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 25 Then
                    FUEL_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 26 Then
                    PREH_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 27 Then
                    START_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 28 Then
                    ST_WT_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 29 Then
                    HEAT_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 30 Then
                    LINE_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 31 Then
                    COOL_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 32 Then
                    GC_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 33 Then
                    MC_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 34 Then
                    STOP_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 35 Then
                    STARTS = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 36 Then
                    HORN_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 37 Then
                    ' The opmode1_x values are single bits of OPMODE_1. Each must print as one 0
                    ' or 1, because Convert.ToInt16 with base 2 throws FormatException on any
                    ' other digit.
                    opmode1_0 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 38 Then
                    opmode1_2 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 39 Then
                    opmode1_3 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 40 Then
                    opmode1_4 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 41 Then
                    opmode1_5 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 42 Then
                    opmode1_6 = formatDataValueReverse(cBase.Text, programTypes(g))
                    ' getNthBit(OPMODE_1, 7, 0) seeds bit 7 from the existing OPMODE_1 until
                    ' position 53 supplies it from its own TextBox.
                    opmode1_7 = getNthBit(OPMODE_1, 7, 0)
                    g = g + 1
                ElseIf g = 43 Then
                    opmode2_0 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 44 Then
                    SERV_HOURS = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 45 Then
                    SERV_PER = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 46 Then
                    CLK_ADJ = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 47 Then
                    MAX_RUNTIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 48 Then
                    PASS.Value = formatDataValueReverse(cBase.Text, programTypes(g))
                    PASS.LowByte = loByte(PASS.Value)
                    PASS.HighByte = hiByte(PASS.Value)
                    ' Digits are joined with opmode1_7 first and parsed in base 2. For example,
                    ' bits 1,0,0,0,0,0,0,1 give "10000001", which is 129. opmode1_1 is read only
                    ' at position 50, so this build uses its earlier value, and OPMODE_1 is
                    ' rebuilt at position 53 and again on page 5.
                    OPMODE_1 = Convert.ToInt16(opmode1_7.ToString + opmode1_6.ToString + opmode1_5.ToString + opmode1_4.ToString + opmode1_3.ToString + opmode1_2.ToString + opmode1_1.ToString + opmode1_0.ToString, 2)
                    ' Seven parts make eight digits, because cevrilen2Opmode2_23 supplies two.
                    ' opmode2_4 through opmode2_7 are read at positions 49, 54, 56 and 59, so
                    ' OPMODE_2 is rebuilt after those reads.
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString + opmode2_6.ToString + opmode2_5.ToString + opmode2_4.ToString + cevrilen2Opmode2_23.ToString + opmode2_1.ToString + opmode2_0.ToString, 2)
                    g = g + 1
                ElseIf g = 49 Then
                    opmode2_4 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 50 Then
                    opmode1_1 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 51 Then
                    opmode3_2 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 52 Then
                    CANSEL = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 53 Then
                    opmode1_7 = formatDataValueReverse(cBase.Text, programTypes(g))
                    ' Rebuilt once bit 7 comes from its TextBox, so the word no longer carries the
                    ' getNthBit seed.
                    OPMODE_1 = Convert.ToInt16(opmode1_7.ToString + opmode1_6.ToString + opmode1_5.ToString + opmode1_4.ToString + opmode1_3.ToString + opmode1_2.ToString + opmode1_1.ToString + opmode1_0.ToString, 2)
                    g = g + 1
                ElseIf g = 54 Then
                    opmode2_5 = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 55 Then
                    IDLE_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 56 Then
                    opmode2_6 = formatDataValueReverse(cBase.Text, programTypes(g))
                    ' Rebuild so OPMODE_2 includes the opmode2_6 just read.
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString + opmode2_6.ToString + opmode2_5.ToString + opmode2_4.ToString + cevrilen2Opmode2_23.ToString + opmode2_1.ToString + opmode2_0.ToString, 2)
                    g = g + 1
                ElseIf g = 57 Then
                    MOD_ADDRESS = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 58 Then
                    MTR_SPEED = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 59 Then
                    opmode2_7 = formatDataValueReverse(cBase.Text, programTypes(g))
                    ' Rebuild with opmode2_7, the last OPMODE_2 bit read on this page.
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString + opmode2_6.ToString + opmode2_5.ToString + opmode2_4.ToString + cevrilen2Opmode2_23.ToString + opmode2_1.ToString + opmode2_0.ToString, 2)
                    g = g + 1
                ElseIf g = 60 Then
                    GAS_TIM = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                ElseIf g = 61 Then
                    low_fuel_warning = formatDataValueReverse(cBase.Text, programTypes(g))
                    g = g + 1
                End If
            End If
        Next

        ' t1 to t4 carry the four ComboBox contributions of one WORKOUT entry across iterations.
        Dim t1, t2, t3, t4 As Integer
        g = 0
        h = 0
        For Each cBase As Control In TabControl1.TabPages.Item(1).Controls
            ' TextBoxes on this page are matched but ignored. Only ComboBoxes advance g.
            If (cBase.GetType.ToString = "System.Windows.Forms.TextBox") Then
            ElseIf (cBase.GetType.ToString = "System.Windows.Forms.ComboBox") Then
                Dim curr_cbox As ComboBox
                curr_cbox = CType(cBase, ComboBox)

                '-----------
                If (((g Mod 4) = 0)) Then
                    ' The first and third ComboBox of each group count in steps of 6 starting at
                    ' 6: index 0 gives 6 and index 2 gives 18. With no selection, SelectedIndex is
                    ' -1, which gives 0 here.
                    t1 = ((curr_cbox.SelectedIndex) + 1) * 6
                    ' Debug.WriteLine calls run only in builds that define DEBUG.
                    Debug.WriteLine("LowByte İlki    " & curr_cbox.SelectedIndex)

                ElseIf (((g Mod 4) = 1)) Then
                    ' The second and fourth ComboBox add their raw index. For example, indexes 2
                    ' and 3 in the first two boxes give LowByte 18 + 3 = 21.
                    t2 = curr_cbox.SelectedIndex
                    Debug.WriteLine("LowByte ikinci    " & curr_cbox.SelectedIndex)

                ElseIf (((g Mod 4) = 2)) Then
                    t3 = ((curr_cbox.SelectedIndex) + 1) * 6
                    Debug.WriteLine("LowByte  ucuncu   " & curr_cbox.SelectedIndex)

                ElseIf (((g Mod 4) = 3)) Then
                    t4 = curr_cbox.SelectedIndex
                    Debug.WriteLine("LowByte  Dorduncu   " & curr_cbox.SelectedIndex)
                End If
                '-----------

                If ((((g Mod 4) = 1))) Then
                    ' LowByte is written when t1 and t2 are both set (g Mod 4 = 1). HighByte is
                    ' written at g Mod 4 = 3, and then h moves on. WORKOUT therefore needs one
                    ' entry per four ComboBoxes on this page.
                    WORKOUT(h).LowByte = t1 + t2
                ElseIf ((((g Mod 4) = 3))) Then
                    WORKOUT(h).HighByte = t3 + t4
                    h = h + 1
                End If
                g = g + 1


            End If
        Next

        ' The first 48 ComboBoxes here form eight INDEF words of six boxes each, and any further
        ' ComboBoxes fill RELAY_CNF from index 0.
        g = 0
        For Each cBase As Control In TabControl1.TabPages.Item(2).Controls
            If (cBase.GetType.ToString = "System.Windows.Forms.ComboBox") Then
                Dim curr_cbox As ComboBox
                curr_cbox = CType(cBase, ComboBox)
                If g < 48 Then
                    If ((g Mod 6) = 0) Then
                        ' The "000" prefix pads short cBIN results, and Substring keeps the last
                        ' two characters. For example, a result of "1" becomes "0001" and then
                        ' "01". The first two boxes of a group give two digits each.
                        SixBit1 = "000" + cBIN(curr_cbox.SelectedIndex)
                        SixBit1 = SixBit1.Substring(SixBit1.Length - 2, 2)

                    ElseIf ((g Mod 6) = 1) Then

                        SixBit2 = "000" + cBIN(curr_cbox.SelectedIndex)
                        SixBit2 = SixBit2.Substring(SixBit2.Length - 2, 2)

                    ElseIf ((g Mod 6) = 2) Then

                        ' Boxes three to six are used as cBIN returns them, so each should add one
                        ' digit for the word to stay in Int16 range.
                        SixBit3 = cBIN(curr_cbox.SelectedIndex)
                    ElseIf ((g Mod 6) = 3) Then

                        SixBit4 = cBIN(curr_cbox.SelectedIndex)
                    ElseIf ((g Mod 6) = 4) Then

                        SixBit5 = cBIN(curr_cbox.SelectedIndex)
                    ElseIf ((g Mod 6) = 5) Then
                        SixBit6 = cBIN(curr_cbox.SelectedIndex)
                        ' SixBit6 is the most significant part and SixBit1 supplies the lowest two
                        ' digits. For example, "1","0","0","1","10","01" joins to "10011001",
                        ' which is 153. g \ 6 maps g values 5 to 47 onto entries 0 to 7.
                        INDEF(g \ 6) = Convert.ToInt16(SixBit6 + SixBit5 + SixBit4 + SixBit3 + SixBit2 + SixBit1, 2)
                    End If

                Else
                    ' Stores the raw SelectedIndex, so an unselected box stores -1.
                    RELAY_CNF(g - 48) = curr_cbox.SelectedIndex
                End If

                g = g + 1
            End If
        Next


        ' Starting g at 131 makes the table arithmetic offsets from 131. Positions 131 to 142 are
        ' twelve TextBoxes for six OIL_TBL rows, and later pairs go to TEMP_TBL.
        g = 131
        For Each cBase As Control In TabControl1.TabPages.Item(3).Controls
            If (cBase.GetType.ToString = "System.Windows.Forms.TextBox") Then

                ' Keeps the last five characters, so "123456" becomes "23456". The text is then
                ' clamped to 0..65535. The corrected text is written back into the TextBox, and
                ' Convert.ToInt64 throws on empty or non-numeric text.
                If cBase.Text.Length > 5 Then
                    cBase.Text = cBase.Text.Substring(cBase.Text.Length - 5, 5)
                End If
                If Convert.ToInt64(cBase.Text) > 65535 Then
                    cBase.Text = "65535"
                End If
                If Convert.ToInt64(cBase.Text) < 0 Then
                    cBase.Text = "0"
                End If
                If (g >= 131 And g <= 142) Then
                    ' Integer division pairs the boxes: 131 and 132 fill row 0, 133 and 134 fill
                    ' row 1. Even offsets are the Resistor and odd offsets are the Value.
                    t = (g - 131) \ 2
                    If (((g - 131) Mod 2) = 0) Then
                        OIL_TBL(t).Resistor = formatDataValueReverse(cBase.Text, 0)
                    Else
                        ' Only oil values use the "x0.1" format. Resistors and temperature values
                        ' pass 0.
                        OIL_TBL(t).Value = formatDataValueReverse(cBase.Text, "x0.1")
                    End If
                ElseIf g > 142 Then
                    ' The same pairing rebased at 143, so 143 and 144 fill TEMP_TBL row 0.
                    t = (g - 143) \ 2
                    If (((g - 143) Mod 2) = 0) Then
                        TEMP_TBL(t).Resistor = formatDataValueReverse(cBase.Text, 0)
                    Else
                        TEMP_TBL(t).Value = formatDataValueReverse(cBase.Text, 0)
                    End If

                End If
                g = g + 1
            End If
        Next


        g = 0
        For Each cBase As Control In TabControl1.TabPages.Item(5).Controls
            ' A control matches if its type is TextBox or if its Text contains the validator
            ' marker. The later loop handles controls whose type name contains "TextBoxValidat".
            If (cBase.GetType.ToString = "System.Windows.Forms.TextBox" Or cBase.Text.Contains("{TextBoxValidate.TextBoxValidator}")) Then
                If g = 0 Then
                    ' Page 5 formats come from programTypesOnlyPC, indexed by the same g.
                    ExerStartDay = formatDataValueReverse(cBase.Text, programTypesOnlyPC(g))
                    g = g + 1
                ElseIf g = 1 Then
                    ExerDuration = formatDataValueReverse(cBase.Text, programTypesOnlyPC(g))
                    g = g + 1
                ElseIf g = 2 Then
                    opmode2_1 = formatDataValueReverse(cBase.Text, programTypesOnlyPC(g))
                    ' Only the last character of LongToBinary's result is kept, and it replaces
                    ' opmode2_1 as the bit 1 digit in this and later OPMODE_2 builds.
                    cevrilen1Opmode2_1 = LongToBinary(opmode2_1, True)
                    cevrilen2Opmode2_1 = cevrilen1Opmode2_1.Substring(cevrilen1Opmode2_1.Length - 1, 1)
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString + opmode2_6.ToString + opmode2_5.ToString + opmode2_4.ToString + cevrilen2Opmode2_23.ToString + cevrilen2Opmode2_1 + opmode2_0.ToString, 2)
                    g = g + 1
                ElseIf g = 3 Then
                    opmode3_01 = formatDataValueReverse(cBase.Text, programTypesOnlyPC(g))
                    ' The last two characters become bits 1 and 0 of OPMODE_3, which is packed
                    ' after the hours entry.
                    cevrilen1Opmode3_01 = LongToBinary(opmode3_01, True)
                    cevrilen2Opmode3_01 = cevrilen1Opmode3_01.Substring(cevrilen1Opmode3_01.Length - 2, 2)
                    g = g + 1

                ElseIf g = 4 Then
                    ' The hours entry (with its two decimals) is multiplied by 100 and split into
                    ' 2^20 day units, 4096 hour units and 16 minute units, with the remainder in
                    ' xminute. For example, 50 gives 5000: hour 1, remainder 904, minute 56,
                    ' xminute 8.
                    Dim saat As Long = formatDataValueReverse(cBase.Text, "x0.01")
                    ' day and hour start at 0 and keep that value when saat is below their unit.
                    ' An entry of 1.00 gives saat 100, which takes the last branch: minute 6,
                    ' xminute 4.
                    Dim day As Integer
                    Dim xday As Double
                    Dim hour As Integer
                    Dim xhour As Double
                    Dim minute As Integer
                    Dim xminute As Double

                    ' The branch is chosen by magnitude. 5000 is at least 4096 but below 1048576,
                    ' so it takes the middle branch.
                    If saat >= 1048576 Then
                        day = (saat \ 1048576)
                        xday = saat Mod 1048576
                        hour = (saat - (day * 1048576)) \ 4096
                        xhour = (saat - (day * 1048576)) Mod 4096
                        minute = (saat - (day * 1048576) - (hour * 4096)) \ 16
                        xminute = (saat - (day * 1048576) - (hour * 4096)) Mod 16


                    ElseIf ((saat >= 4096) And (saat < 1048576)) Then

                        hour = (saat \ 4096)
                        xhour = saat Mod 4096
                        minute = (saat - (hour * 4096)) \ 16
                        xminute = (saat - (hour * 4096)) Mod 16


                    ElseIf ((saat < 4096)) Then
                        minute = (saat) \ 16
                        xminute = (saat) Mod 16


                    End If
                    Dim cevrilentime As String = ""
                    Dim hBit, lBit As String
                    ' xminute can be 0 to 15 here. It selects a 16-character mask with 16 minus
                    ' xminute leading ones, so xminute 8 gives "1111111100000000".
                    If xminute = 0 Then
                        cevrilentime = "1111111111111111"
                    End If
                    If xminute = 1 Then
                        cevrilentime = "1111111111111110"
                    End If
                    If xminute = 2 Then
                        cevrilentime = "1111111111111100"
                    End If
                    If xminute = 3 Then
                        cevrilentime = "1111111111111000"
                    End If
                    If xminute = 4 Then
                        cevrilentime = "1111111111110000"
                    End If
                    If xminute = 5 Then
                        cevrilentime = "1111111111100000"
                    End If
                    If xminute = 6 Then
                        cevrilentime = "1111111111000000"
                    End If
                    If xminute = 7 Then
                        cevrilentime = "1111111110000000"
                    End If
                    If xminute = 8 Then
                        cevrilentime = "1111111100000000"
                    End If
                    If xminute = 9 Then
                        cevrilentime = "1111111000000000"
                    End If
                    If xminute = 10 Then
                        cevrilentime = "1111110000000000"
                    End If
                    If xminute = 11 Then
                        cevrilentime = "1111100000000000"
                    End If
                    If xminute = 12 Then
                        cevrilentime = "1111000000000000"
                    End If
                    If xminute = 13 Then
                        cevrilentime = "1110000000000000"
                    End If
                    If xminute = 14 Then
                        cevrilentime = "1100000000000000"
                    End If
                    If xminute = 15 Then
                        cevrilentime = "1000000000000000"
                    End If
                    If xminute = 16 Then
                        cevrilentime = "0000000000000000"
                    End If


                    ' The first eight mask characters feed HOURS_Byte40 and the last eight feed
                    ' HOURS_Byte41. For xminute 8, that gives 255 and 0.
                    lBit = cevrilentime.Substring(0, 8)
                    hBit = cevrilentime.Substring(8, 8)
                    HOURS_Byte40 = Convert.ToInt16(lBit, 2)
                    HOURS_Byte41 = Convert.ToInt16(hBit, 2)
                    ' A zero count is written as zero too. Convert.ToByte throws OverflowException
                    ' above 255.
                    If minute >= 0 Then
                        HOURS_Byte42 = Convert.ToByte(minute)
                    End If
                    If hour >= 0 Then
                        HOURS_Byte43 = Convert.ToByte(hour)
                    End If

                    If day >= 0 Then
                        HOURS_Byte44 = Convert.ToByte(day)
                    End If
                    ' All three OPMODE words are rebuilt once the page 5 bits are known, so the
                    ' final values combine page 0 and page 5 digits. OPMODE_3 joins six single
                    ' digits with the two from cevrilen2Opmode3_01.
                    g = g + 1
                    OPMODE_1 = Convert.ToInt16(opmode1_7.ToString + opmode1_6.ToString + opmode1_5.ToString + opmode1_4.ToString + opmode1_3.ToString + opmode1_2.ToString + opmode1_1.ToString + opmode1_0.ToString, 2)
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString + opmode2_6.ToString + opmode2_5.ToString + opmode2_4.ToString + cevrilen2Opmode2_23.ToString + cevrilen2Opmode2_1 + opmode2_0.ToString, 2)
                    OPMODE_3 = Convert.ToInt16(opmode3_7.ToString + opmode3_6.ToString + opmode3_5.ToString + opmode3_4.ToString + opmode3_3.ToString + opmode3_2.ToString + cevrilen2Opmode3_01.ToString, 2)


                ElseIf (g = 5) And (chooseDevice = "307m") Then
                    ' chooseDevice decides the meaning of positions 5 onward. For "307m",
                    ' positions 5 and 6 are the serial letter and password. Otherwise positions 5
                    ' to 8 are three phone numbers and SIID.
                    SerialLetter = cBase.Text

                    g = g + 1
                ElseIf (g = 6) And (chooseDevice = "307m") Then
                    ' Convert.ToInt32 throws on empty or non-numeric password text.
                    PASS.Value = Convert.ToInt32(cBase.Text)
                    PASS.LowByte = loByte(PASS.Value)
                    PASS.HighByte = hiByte(PASS.Value)

                    g = g + 1
                ElseIf (g = 5) And chooseDevice <> "307m" Then
                    TELNO1 = cBase.Text
                    g = g + 1
                ElseIf (g = 6) And chooseDevice <> "307m" Then
                    TELNO2 = cBase.Text
                    g = g + 1
                ElseIf (g = 7) And chooseDevice <> "307m" Then
                    TELNO3 = cBase.Text
                    g = g + 1
                ElseIf (g = 8) And chooseDevice <> "307m" Then
                    SIID = cBase.Text
                    g = g + 1
                End If
            End If
        Next

        g = 0
        ' A second pass over page 5 takes only controls whose type name contains "TextBoxValidat".
        ' Their values override SerialLetter and PASS from the first pass.
        For Each cBase As Control In TabControl1.TabPages.Item(5).Controls
            If (cBase.GetType.ToString().Contains("TextBoxValidat")) Then
                If (g = 0) Then
                    ' Convert.ToChar needs text of exactly one character, and AscW stores its
                    ' code, so "A" gives 65.
                    SerialLetter = AscW(Convert.ToChar(cBase.Text))
                    g = g + 1
                ElseIf g = 1 Then
                    PASS.Value = Convert.ToInt32(cBase.Text)
                    PASS.LowByte = loByte(PASS.Value)
                    PASS.HighByte = hiByte(PASS.Value)
                End If

            End If
        Next


        ' The codes "527", "537" and "547" use overWriteProgramMessage527, and every other
        ' chooseDevice value uses overWriteProgramMessage307. Both calls come only after all pages
        ' have been read.
        If chooseDevice <> "527" And chooseDevice <> "537" And chooseDevice <> "547" Then
            overWriteProgramMessage307()
        Else
            overWriteProgramMessage527()
        End If
    End Sub

End Class
