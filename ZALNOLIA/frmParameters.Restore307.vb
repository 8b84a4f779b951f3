' Reads the values entered on the form back into the device parameter variables, bit-field
' registers and byte tables, then calls one of two overWrite routines chosen by chooseDevice. Each
' tab page is walked through its Controls collection, and a counter for that page maps each
' TextBox or ComboBox to a parameter purely by position, so the order of the controls is part of
' the contract. Text goes through formatDataValueReverse with a format chosen for that slot. Combo
' selections are packed into bytes or binary digit strings. OPMODE_1, OPMODE_2 and OPMODE_3 are
' built from those digit strings, and OPMODE_2 is built again on TabPages(5) once its bit 1 has
' been read there.
Partial Public Class frmParameters
    Inherits System.Windows.Forms.Form

    Private Sub restoreParameters307()
        ' i is reset and reused as the position counter for each page in turn; on TabPages(3) it
        ' starts at 131 instead of 0.
        Dim i As Integer = 0
        Dim j As Integer
        Dim lowComb, lowSc, highComb, highSc As Integer
        Dim c As Control
        ' y counts only the ComboBoxes on TabPages(1), and the group of four each one belongs to
        ' follows from it.
        Dim y = 0
        Dim combo As ComboBox
        Dim bits23, bit6, bit7 As String
        Dim bits01 As String
        Dim bit4, bit5 As String
        Dim deger As String
        Dim uComb, yuzlerComb, onlarComb As Integer
        Dim uSc, yuzlerSc, onlarSc As Double
        Dim saat As Long

        ' Only TextBoxes advance i, so the i-th TextBox in this page's Controls order feeds slot i
        ' of programTypes and the matching parameter. Adding, removing or reordering a TextBox
        ' shifts every later parameter.
        For Each c In Me.TabControl1.TabPages(0).Controls
            If c.GetType.ToString() = "System.Windows.Forms.TextBox" Then

                '''''A. RATIO
                If i = 0 Then
                    ' formatDataValueReverse turns the shown text back into a raw value, using the
                    ' format at the same index in programTypes. RATIO then also keeps that value
                    ' split into low and high bytes via loByte and hiByte.
                    RATIO.Value = formatDataValueReverse(c.Text, programTypes(0))
                    RATIO.LowByte = loByte(RATIO.Value)
                    RATIO.HighByte = hiByte(RATIO.Value)
                    i = i + 1

                    ''''''B.EX CUR /EX POWER
                ElseIf i = 1 Then

                    opmode2_23 = formatDataValueReverse(c.Text, programTypes(1))

                    ' Only the last two characters of opmode2_23's binary string are kept, and
                    ' they later fill bits 2 and 3 of OPMODE_2. Any higher bits of the entered
                    ' value are dropped, and LongToBinary must return at least two characters or
                    ' Substring throws.
                    cevrilen1Opmode2_23 = LongToBinary(opmode2_23, True)

                    cevrilen2Opmode2_23 = cevrilen1Opmode2_23.Substring(cevrilen1Opmode2_23.Length - 2, 2)

                    i = i + 1
                    ''''''C.OVER CURRENT
                ElseIf i = 2 Then
                    ' Like RATIO, OVERCURR and EXC_POWER are stored both as a value and as a
                    ' low/high byte pair. The plain parameters that follow keep only the converted
                    ' value.
                    OVERCURR.Value = formatDataValueReverse(c.Text, programTypes(2))
                    OVERCURR.LowByte = loByte(OVERCURR.Value)
                    OVERCURR.HighByte = hiByte(OVERCURR.Value)
                    i = i + 1

                    ''''''D.EXC POWER
                ElseIf i = 3 Then
                    EXC_POWER.Value = formatDataValueReverse(c.Text, programTypes(3))
                    EXC_POWER.LowByte = loByte(EXC_POWER.Value)
                    EXC_POWER.HighByte = hiByte(EXC_POWER.Value)
                    i = i + 1

                    ''''''E.MAINS LOW
                ElseIf i = 4 Then
                    MAINS_LOW = formatDataValueReverse(c.Text, programTypes(4))
                    i = i + 1

                    ''''''F.MAINS HIGH
                ElseIf i = 5 Then
                    MAINS_HIGH = formatDataValueReverse(c.Text, programTypes(5))
                    i = i + 1

                    ''''''G.GEN LOW
                ElseIf i = 6 Then
                    GEN_LOW = formatDataValueReverse(c.Text, programTypes(6))
                    i = i + 1

                    ''''''H.GEN HIGH
                ElseIf i = 7 Then
                    GEN_HIGH = formatDataValueReverse(c.Text, programTypes(7))
                    i = i + 1

                    ''''''I.Freq Low STOP
                ElseIf i = 8 Then
                    FR_L_STOP = formatDataValueReverse(c.Text, programTypes(8))
                    i = i + 1

                    ''''''J.Freq Low Warn
                ElseIf i = 9 Then
                    FR_L_WARN = formatDataValueReverse(c.Text, programTypes(9))
                    i = i + 1

                    ''''''K.Freq High
                ElseIf i = 10 Then
                    FR_H_WARN = formatDataValueReverse(c.Text, programTypes(10))
                    i = i + 1

                    ''''''L.Freq High Stop
                ElseIf i = 11 Then
                    FR_H_STOP = formatDataValueReverse(c.Text, programTypes(11))
                    i = i + 1

                    ''''''M.Bat Low
                ElseIf i = 12 Then
                    BAT_LOW = formatDataValueReverse(c.Text, programTypes(12))
                    i = i + 1

                    ''''''N.Bat WARN
                ElseIf i = 13 Then
                    BAT_WARN = formatDataValueReverse(c.Text, programTypes(13))
                    i = i + 1

                    ''''''O.Bat STOP
                ElseIf i = 14 Then
                    BAT_STOP = formatDataValueReverse(c.Text, programTypes(14))
                    i = i + 1

                    ''''''P.OIL WARN 
                ElseIf i = 15 Then
                    OIL_WARN = formatDataValueReverse(c.Text, programTypes(15))
                    i = i + 1

                    ''''''Q.OIL STOP
                ElseIf i = 16 Then
                    OIL_STOP = formatDataValueReverse(c.Text, programTypes(16))
                    i = i + 1

                    ''''''R.TEMP WARN
                ElseIf i = 17 Then
                    TEMP_WARN = formatDataValueReverse(c.Text, programTypes(17))
                    i = i + 1

                    ''''''S.TEMP STOP
                ElseIf i = 18 Then
                    TEMP_STOP = formatDataValueReverse(c.Text, programTypes(18))
                    i = i + 1

                    ''''''T.OIL SENSOR
                ElseIf i = 19 Then
                    OIL_SENSOR = formatDataValueReverse(c.Text, programTypes(19))
                    i = i + 1

                    ''''''U.TEMP SENSOR
                ElseIf i = 20 Then
                    TEMP_SENSOR = formatDataValueReverse(c.Text, programTypes(20))
                    i = i + 1

                    ''''''V.VOLT HYST
                ElseIf i = 21 Then
                    VOLT_HYST = formatDataValueReverse(c.Text, programTypes(21))
                    i = i + 1

                    ''''''W.HEAT TEMP
                ElseIf i = 22 Then
                    HEAT_TEMP = formatDataValueReverse(c.Text, programTypes(22))
                    i = i + 1

                    ''''''X.EMERG DELAY / HOLD OFF
                ElseIf i = 23 Then
                    HOLDOFF = formatDataValueReverse(c.Text, programTypes(23))
                    i = i + 1

                    ''''''Y.Parametre  Overload
                ElseIf i = 24 Then
                    OVL_TIMOUT = formatDataValueReverse(c.Text, programTypes(24))
                    i = i + 1

                    ''''''Z.FUEL TIM
                ElseIf i = 25 Then
                    FUEL_TIM = formatDataValueReverse(c.Text, programTypes(25))
                    i = i + 1

                    ''''''AA.PREHEAT
                ElseIf i = 26 Then
                    PREH_TIM = formatDataValueReverse(c.Text, programTypes(26))
                    i = i + 1

                    ''''''AB.START TIME
                ElseIf i = 27 Then
                    START_TIM = formatDataValueReverse(c.Text, programTypes(27))
                    i = i + 1

                    ''''''AC.START WAIT TIM
                ElseIf i = 28 Then
                    ST_WT_TIM = formatDataValueReverse(c.Text, programTypes(28))
                    i = i + 1

                    ''''''AD.HEAT TIM
                ElseIf i = 29 Then
                    HEAT_TIM = formatDataValueReverse(c.Text, programTypes(29))
                    i = i + 1

                    ''''''AE.LINE DELAY
                ElseIf i = 30 Then
                    LINE_TIM = formatDataValueReverse(c.Text, programTypes(30))
                    i = i + 1

                    ''''''AF.COOLER TIM
                ElseIf i = 31 Then
                    COOL_TIM = formatDataValueReverse(c.Text, programTypes(31))
                    i = i + 1

                    ''''''AG.GEN CLR TIME
                ElseIf i = 32 Then
                    GC_TIM = formatDataValueReverse(c.Text, programTypes(32))
                    i = i + 1

                    ''''''AH.MAINS CLT TIM
                ElseIf i = 33 Then
                    MC_TIM = formatDataValueReverse(c.Text, programTypes(33))
                    i = i + 1

                    ''''''AI.STOP TIM 
                ElseIf i = 34 Then
                    STOP_TIM = formatDataValueReverse(c.Text, programTypes(34))
                    i = i + 1

                    ''''''AJ.STARTS
                ElseIf i = 35 Then
                    STARTS = formatDataValueReverse(c.Text, programTypes(35))
                    i = i + 1

                    ''''''AK.HORN DELAY
                ElseIf i = 36 Then
                    HORN_TIM = formatDataValueReverse(c.Text, programTypes(36))
                    i = i + 1

                    ''''''AL.OPMODE_0
                ElseIf i = 37 Then
                    ' opmode1_0 to opmode1_6 each become one binary digit of OPMODE_1 when it is
                    ' assembled. Each must therefore convert to 0 or 1, because any other digit
                    ' makes the base-2 Convert.ToInt16 throw FormatException.
                    opmode1_0 = formatDataValueReverse(c.Text, programTypes(37))
                    i = i + 1

                    ''''''AM.OPMODE_2
                ElseIf i = 38 Then
                    opmode1_2 = formatDataValueReverse(c.Text, programTypes(38))
                    i = i + 1

                    ''''''AN.OPMODE_3
                ElseIf i = 39 Then
                    opmode1_3 = formatDataValueReverse(c.Text, programTypes(39))
                    i = i + 1

                    ''''''AO.OPMODE_4
                ElseIf i = 40 Then
                    opmode1_4 = formatDataValueReverse(c.Text, programTypes(40))
                    i = i + 1

                    ''''''AP.OPMODE_5
                ElseIf i = 41 Then
                    opmode1_5 = formatDataValueReverse(c.Text, programTypes(41))
                    i = i + 1

                    ''''''AQ.OPMODE_6
                ElseIf i = 42 Then
                    opmode1_6 = formatDataValueReverse(c.Text, programTypes(42))
                    ' Bit 7 has no TextBox. It is read from OPMODE_1 as that register stands
                    ' before being rebuilt at position 48, so the register keeps its previous top
                    ' bit.
                    opmode1_7 = getNthBit(OPMODE_1, 7, 0)
                    i = i + 1

                    ''''''AR.OPMODE_16
                ElseIf i = 43 Then
                    ' opmode2_0 becomes the lowest digit of OPMODE_2 and must likewise be 0 or 1.
                    opmode2_0 = formatDataValueReverse(c.Text, programTypes(43))
                    i = i + 1

                    ''''''AS.SERVICE HOURS
                ElseIf i = 44 Then
                    SERV_HOURS = formatDataValueReverse(c.Text, programTypes(44))
                    i = i + 1

                    ''''''AT.SERVICE PERIOD
                ElseIf i = 45 Then
                    SERV_PER = formatDataValueReverse(c.Text, programTypes(45))
                    i = i + 1

                    ''''''AU.CLK ADJ
                ElseIf i = 46 Then
                    CLK_ADJ = formatDataValueReverse(c.Text, programTypes(46))
                    i = i + 1

                    ''''''AV.MAX RUN TIME
                ElseIf i = 47 Then
                    MAX_RUNTIM = formatDataValueReverse(c.Text, programTypes(47))
                    i = i + 1

                ElseIf i = 48 Then
                    ' The last TextBox supplies bit 1 and triggers assembly of both registers. i
                    ' is not advanced here, so any further TextBox on this page would run this
                    ' branch again.
                    opmode1_1 = formatDataValueReverse(c.Text, programTypes(48))

                    ' Digits are joined from bit 7 down to bit 0 and parsed in base 2. For
                    ' example, bits 7 to 0 of 0,0,0,0,0,1,0,1 give "00000101", which is 5.
                    OPMODE_1 = Convert.ToInt16(opmode1_7.ToString() & opmode1_6.ToString() & opmode1_5.ToString() & opmode1_4.ToString() & opmode1_3.ToString() & _
                                               opmode1_2.ToString() & opmode1_1.ToString() & opmode1_0.ToString(), 2)
                    ' Here cevrilen2Opmode2_23 fills two digit places, and opmode2_4 to opmode2_7
                    ' are taken as they stand. opmode2_1 has not yet been read in this method at
                    ' this point, so OPMODE_2 is assembled again on TabPages(5) once bit 1 is
                    ' known.
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString() & opmode2_6.ToString() & opmode2_5.ToString() & opmode2_4.ToString() & cevrilen2Opmode2_23.ToString() & _
                                               opmode2_1.ToString() & opmode2_0.ToString(), 2)

                End If
            End If
        Next
        i = 0
        y = 0

        ' TextBoxes are skipped on this page. The ComboBoxes form groups of four, and each group
        ' fills one WORKOUT entry: the first two combos make its low byte and the next two make
        ' its high byte.
        For Each c In Me.TabControl1.TabPages(1).Controls
            If c.GetType.ToString() = "System.Windows.Forms.TextBox" Then
                'Nothing should be done whether c is TextBox
            ElseIf c.GetType.ToString() = "System.Windows.Forms.ComboBox" Then

                combo = c

                If y Mod 4 = 0 Then
                    ' The first combo of a pair picks a multiple of six and the second adds an
                    ' offset. For example, SelectedIndex 2 then 4 gives (2+1)*6 + 4 = 22. With no
                    ' selection SelectedIndex is -1, which gives 0 for the first combo and -1 for
                    ' the second.
                    lowComb = (combo.SelectedIndex + 1) * 6
                    Debug.WriteLine("LowByte İlki    " & combo.SelectedIndex)
                ElseIf y Mod 4 = 1 Then
                    lowSc = combo.SelectedIndex
                    Debug.WriteLine("LowByte ikinci    " & combo.SelectedIndex)
                ElseIf y Mod 4 = 2 Then
                    highComb = (combo.SelectedIndex + 1) * 6
                    Debug.WriteLine("LowByte  ucuncu   " & combo.SelectedIndex)
                ElseIf y Mod 4 = 3 Then
                    highSc = combo.SelectedIndex
                    Debug.WriteLine("LowByte  Dorduncu   " & combo.SelectedIndex)
                End If

                ' A byte is written only after the second combo of its pair, when both parts are
                ' known. i advances only after the high byte, so each WORKOUT entry receives
                ' exactly one group of four.
                If y Mod 4 = 1 Then
                    WORKOUT(i).LowByte = lowComb + lowSc
                ElseIf y Mod 4 = 3 Then
                    WORKOUT(i).HighByte = highComb + highSc

                    i = i + 1
                End If

                y = y + 1
            End If
        Next
        i = 0
        ' Combos on this page are indexed by i. Positions 0 to 47 form eight groups of six bit
        ' fields that are packed into INDEF, and every later combo stores its selection directly
        ' in RELAY_CNF at i - 48.
        For Each c In Me.TabControl1.TabPages(2).Controls
            If c.GetType.ToString() = "System.Windows.Forms.ComboBox" Then
                combo = c
                If i < 48 Then
                    Select Case i Mod 6

                        Case 0
                            bits01 = cBIN(combo.SelectedIndex)

                            ' Prefixing zeros and keeping the last two characters makes this field
                            ' exactly two digits wide. A shorter cBIN result is left-padded, and a
                            ' longer one loses its high digits.
                            bits01 = "000" & bits01
                            bits01 = bits01.Substring(bits01.Length - 2, 2)

                        Case 1
                            bits23 = cBIN(combo.SelectedIndex)

                            '3 bit aldiği icin basa 0 eklendigi icin 0 itibariyle iki alinacak

                            bits23 = "000" & bits23
                            bits23 = bits23.Substring(bits23.Length - 2, 2)

                        Case 2
                            bit4 = cBIN(combo.SelectedIndex)

                        Case 3
                            bit5 = cBIN(combo.SelectedIndex)

                        Case 4
                            bit6 = cBIN(combo.SelectedIndex)
                        Case 5
                            bit7 = cBIN(combo.SelectedIndex)

                            ' This is written only on the sixth combo of a group, and i \ 6 gives
                            ' entries 0 to 7. Digits run from bit7 down to bits01. The last two
                            ' fields are always two digits wide; the other four take whatever
                            ' width cBIN returns.
                            INDEF(i \ 6) = Convert.ToInt16(bit7 & bit6 & bit5 & bit4 & bits23 & bits01, 2)

                    End Select
                Else
                    ' RELAY_CNF receives the raw SelectedIndex, which is -1 when nothing is
                    ' selected.
                    RELAY_CNF(i - 48) = combo.SelectedIndex

                End If

                i = i + 1
            End If
        Next
        ' Because i starts at 131 here, the table ranges below are written as 131 to 142 and as
        ' anything above 142.
        i = 131
        For Each c In Me.TabControl1.TabPages(3).Controls
            If c.GetType.ToString() = "System.Windows.Forms.TextBox" Then
                ' Each entry is cut to its last five characters, clamped to 0..65535, and written
                ' back into the TextBox; for example, "123456" becomes "23456". Non-numeric text
                ' makes Convert.ToInt64 throw FormatException.
                If c.Text.Length > 5 Then
                    c.Text = c.Text.Substring(c.Text.Length - 5, 5)
                End If

                If Convert.ToInt64(c.Text) > &HFFFF Then
                    c.Text = "65535"
                End If
                If Convert.ToInt64(c.Text) < 0 Then
                    c.Text = "0"
                End If

                ' Twelve boxes (131 to 142) fill OIL_TBL(0) to OIL_TBL(5) as Resistor/Value pairs.
                ' For example, i = 134 gives j = 1 with an odd offset, so it sets
                ' OIL_TBL(1).Value. Only the oil values use the x0.1 format.
                If i >= 131 And i <= 142 Then
                    j = (i - 131) \ 2
                    If (i - 131) Mod 2 = 0 Then
                        OIL_TBL(j).Resistor = formatDataValueReverse(c.Text, "0")

                    Else
                        OIL_TBL(j).Value = formatDataValueReverse(c.Text, "x0.1")

                    End If
                ElseIf i > 142 Then
                    ' From 143 on, the same pairing fills TEMP_TBL, with both fields using format
                    ' "0".
                    j = (i - 143) \ 2
                    If (i - 143) Mod 2 = 0 Then
                        TEMP_TBL(j).Resistor = formatDataValueReverse(c.Text, "0")

                    Else
                        TEMP_TBL(j).Value = formatDataValueReverse(c.Text, "0")

                    End If
                End If
                i = i + 1
            End If
        Next
        i = 0

        ' On this page the counter covers TextBoxes and also any control whose Text contains the
        ' TextBoxValidator marker. What positions 5 and above mean depends on chooseDevice.
        For Each c In Me.TabControl1.TabPages(5).Controls
            If c.GetType.ToString() = "System.Windows.Forms.TextBox" Or c.Text.Contains("{TextBoxValidate.TextBoxValidator}") Then

                If i = 0 Then
                    ExerStartDay = formatDataValueReverse(c.Text, programTypesOnlyPC(0))
                    i = i + 1

                ElseIf i = 1 Then

                    ExerDuration = formatDataValueReverse(c.Text, programTypesOnlyPC(1))

                    i = i + 1
                ElseIf i = 2 Then

                    ' Only the last binary digit of opmode2_1 is kept. It becomes bit 1 of
                    ' OPMODE_2, which is then rebuilt together with the bit fields read on
                    ' TabPages(0).
                    opmode2_1 = formatDataValueReverse(c.Text, programTypesOnlyPC(2))

                    cevrilen1Opmode2_1 = LongToBinary(opmode2_1, True)
                    cevrilen2Opmode2_1 = cevrilen1Opmode2_1.Substring(cevrilen1Opmode2_1.Length - 1, 1)
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString() & opmode2_6.ToString() & opmode2_5.ToString() & opmode2_4.ToString() & cevrilen2Opmode2_23.ToString() & _
                                                  cevrilen2Opmode2_1 & opmode2_0.ToString(), 2)
                    i = i + 1
                ElseIf i = 3 Then

                    ' The last two binary digits of opmode3_01 become bits 1 and 0 of OPMODE_3
                    ' when that register is assembled at position 4.
                    opmode3_01 = formatDataValueReverse(c.Text, programTypesOnlyPC(3))

                    cevrilen1Opmode3_01 = LongToBinary(opmode3_01, True)
                    cevrilen2Opmode3_01 = cevrilen1Opmode3_01.Substring(cevrilen1Opmode3_01.Length - 2, 2)

                    i = i + 1
                ElseIf i = 4 Then
                    ' Run hours (with their two decimals) are scaled by 100 and split into counts of
                    ' &H100000, &H1000 and 16, plus a remainder below 16. Example: 5 hours gives
                    ' 500, so uComb = 31 and uSc = 4 (31 * 16 + 4). Non-numeric text throws
                    ' FormatException.
                    saat = formatDataValueReverse(c.Text, "x0.01")

                    ' For the middle branch, 5000 gives onlarComb = 1 (5000 \ 4096) with 904 left
                    ' over, so uComb = 56 and uSc = 8 (56 * 16 + 8). yuzlerComb and onlarComb are
                    ' set only by the branches that need them and otherwise stay at their initial
                    ' 0.
                    If saat >= &H100000 Then
                        yuzlerComb = saat \ &H100000
                        yuzlerSc = saat Mod &H100000
                        onlarComb = (saat - (yuzlerComb * &H100000)) \ &H1000
                        onlarSc = (saat - (yuzlerComb * &H100000)) Mod &H1000
                        uComb = (saat - yuzlerComb * &H100000 - onlarComb * &H1000) \ 16
                        uSc = (saat - yuzlerComb * &H100000 - onlarComb * &H1000) Mod 16
                    ElseIf saat >= &H1000 And saat < &H100000 Then
                        onlarComb = saat \ &H1000
                        onlarSc = saat Mod &H1000
                        uComb = (saat - onlarComb * &H1000) \ 16
                        uSc = (saat - onlarComb * &H1000) Mod 16
                    ElseIf saat < &H1000 Then
                        uComb = saat \ 16
                        uSc = saat Mod 16
                    End If
                    ' Each uSc step clears one more low bit of a 16-character mask, so uSc = 4
                    ' gives "1111111111110000". A negative entry leaves uSc negative, so deger
                    ' stays empty and the Substring calls below throw.
                    deger = ""
                    If uSc = 0 Then
                        deger = "1111111111111111"
                    ElseIf uSc = 1 Then
                        deger = "1111111111111110"
                    ElseIf uSc = 2 Then
                        deger = "1111111111111100"
                    ElseIf uSc = 3 Then
                        deger = "1111111111111000"
                    ElseIf uSc = 4 Then
                        deger = "1111111111110000"
                    ElseIf uSc = 5 Then
                        deger = "1111111111100000"
                    ElseIf uSc = 6 Then
                        deger = "1111111111000000"
                    ElseIf uSc = 7 Then
                        deger = "1111111110000000"
                    ElseIf uSc = 8 Then
                        deger = "1111111100000000"
                    ElseIf uSc = 9 Then
                        deger = "1111111000000000"
                    ElseIf uSc = 10 Then
                        deger = "1111110000000000"
                    ElseIf uSc = 11 Then
                        deger = "1111100000000000"
                    ElseIf uSc = 12 Then
                        deger = "1111000000000000"
                    ElseIf uSc = 13 Then
                        deger = "1110000000000000"
                    ElseIf uSc = 14 Then
                        deger = "1100000000000000"
                    ElseIf uSc = 15 Then
                        deger = "1000000000000000"
                    ElseIf uSc = 16 Then
                        deger = "0000000000000000"
                    End If


                    ' The mask's top eight characters go to HOURS_Byte40 and its bottom eight go
                    ' to HOURS_Byte41. For example, uSc = 4 gives 255 and 240.
                    HOURS_Byte40 = Convert.ToInt16(deger.Substring(0, 8), 2)
                    HOURS_Byte41 = Convert.ToInt16(deger.Substring(8, 8), 2)

                    '' hours_byte42 olarak alınıyor dikkat!!! ##################
                    If uComb >= 0 Then
                        HOURS_Byte42 = Convert.ToByte(uComb)
                    End If
                    If onlarComb >= 0 Then
                        HOURS_Byte43 = Convert.ToByte(onlarComb)
                    End If
                    If yuzlerComb >= 0 Then
                        HOURS_Byte44 = Convert.ToByte(yuzlerComb)
                    End If

                    i = i + 1

                    ' All three registers are reassembled here from the current bit fields.
                    ' OPMODE_3 takes opmode3_2 to opmode3_7 as they stand and gets its two low
                    ' digits from cevrilen2Opmode3_01.
                    OPMODE_1 = Convert.ToInt16(opmode1_7.ToString() & opmode1_6.ToString() & opmode1_5.ToString() & opmode1_4.ToString() & opmode1_3.ToString() & _
                                               opmode1_2.ToString() & opmode1_1.ToString() & opmode1_0.ToString(), 2)
                    OPMODE_2 = Convert.ToInt16(opmode2_7.ToString() & opmode2_6.ToString() & opmode2_5.ToString() & opmode2_4.ToString() & cevrilen2Opmode2_23.ToString() & _
                                                 cevrilen2Opmode2_1 & opmode2_0.ToString(), 2)

                    OPMODE_3 = Convert.ToInt16(opmode3_7.ToString() & opmode3_6.ToString() & opmode3_5.ToString() & opmode3_4.ToString() & opmode3_3.ToString() & opmode3_2.ToString() _
                                                & cevrilen2Opmode3_01.ToString(), 2)

                ElseIf i = 5 And chooseDevice = "307m" Then
                    ' For device "307m", positions 5 and 6 hold the serial letter and the
                    ' password. Other devices read three phone numbers and SIID at positions 5 to
                    ' 8.
                    SerialLetter = c.Text

                    i = i + 1
                ElseIf i = 6 And chooseDevice = "307m" Then
                    ' Convert.ToInt32 throws on non-numeric text. The password is kept both whole
                    ' and as a low/high byte pair.
                    PASS.Value = Convert.ToInt32(c.Text)
                    PASS.LowByte = loByte(PASS.Value)
                    PASS.HighByte = hiByte(PASS.Value)

                    i = i + 1
                ElseIf i = 5 And chooseDevice <> "307m" Then
                    TELNO1 = c.Text

                    i = i + 1
                ElseIf i = 6 And chooseDevice <> "307m" Then
                    TELNO2 = c.Text

                    i = i + 1

                ElseIf i = 7 And chooseDevice <> "307m" Then
                    TELNO3 = c.Text

                    i = i + 1
                ElseIf i = 8 And chooseDevice <> "307m" Then
                    SIID = c.Text
                    i = i + 1
                End If

            End If
        Next

        i = 0
        ' A second pass over TabPages(5) looks only at controls whose type name contains
        ' TextBoxValidat and sets SerialLetter and PASS from them. Values set here replace those
        ' from the first pass.
        For Each c In Me.TabControl1.TabPages(5).Controls
            If c.GetType.ToString().Contains("TextBoxValidat") Then
                If i = 0 Then
                    ' Convert.ToChar on a string needs exactly one character or it throws.
                    ' SerialLetter then holds that character's UTF-16 code; for example, "A" gives
                    ' 65.
                    SerialLetter = AscW(Convert.ToChar(c.Text))

                    i = i + 1
                ElseIf i = 1 Then
                    ' i is not advanced after this branch, so each further matching control would
                    ' set PASS again.
                    PASS.Value = Convert.ToInt32(c.Text)
                    PASS.LowByte = loByte(PASS.Value)
                    PASS.HighByte = hiByte(PASS.Value)

                End If
            End If
        Next
        ' The device strings "527", "537" and "547" use the 527 overwrite routine. Every other
        ' chooseDevice value, including "307m", uses the 307 routine.
        If chooseDevice <> "527" And chooseDevice <> "537" And chooseDevice <> "547" Then
            overWriteProgramMessage307()
        Else
            overWriteProgramMessage527()
        End If

    End Sub
End Class
