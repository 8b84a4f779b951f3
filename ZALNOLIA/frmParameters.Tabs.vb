''' <summary>
''' Builds the rows of the parameter windows' tab pages and converts values between the device
''' and the screen. Both parameter windows call these through their createTabControl* members.
''' Each builder adds its controls to the page in call order, because the read-back code walks
''' the page's Controls in order and counts only the editing controls.
''' </summary>
Module modParameterTabs

    ''' <summary>
    ''' Items of the six input definition combo boxes: bits 0-1, 2-3, 4, 5, 6 and 7 of INDEF.
    ''' Filled by getParameters from ParameterLabels.xml.
    ''' </summary>
    Public indefFields(5)() As String

    Private Const ROWS_PER_COLUMN As Integer = 25
    Private Const ROW_HEIGHT As Integer = 20
    Private Const FIRST_ROW_TOP As Integer = 20

    ''' <summary>
    ''' Top of a row: rows wrap into columns of 25, so row 25 sits level with row 0.
    ''' </summary>
    Private Function rowTop(ByVal row As Integer) As Integer
        Return FIRST_ROW_TOP + (row Mod ROWS_PER_COLUMN) * ROW_HEIGHT
    End Function

    ''' <summary>
    ''' Scale of a type: "xF" gives F (x0.1, x0.2, x0.5, x2, x10, x50); "0", "1" and anything else
    ''' give 1, the value as stored.
    ''' </summary>
    Private Function typeFactor(ByVal type As String) As Double
        If type IsNot Nothing AndAlso type.StartsWith("x") Then
            Return Double.Parse(type.Substring(1), Globalization.CultureInfo.InvariantCulture)
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Stored value to screen text: shown = stored × F, written with the invariant culture
    ''' ("1.5" also under the Turkish culture). Text passed in (telephone numbers, site id, or a
    ''' number already made text with CStr) is shown as it is when F is 1, else read as a number
    ''' and scaled.
    ''' </summary>
    Public Function formatDataValue(ByVal value As Object, ByVal type As String) As String
        Dim factor As Double = typeFactor(type)
        If value Is Nothing Then Return ""
        If TypeOf value Is String And factor = 1 Then Return CStr(value)
        Return Math.Round(CDbl(value) * factor, 3).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Screen text to stored value: round(shown / F). Text is parsed with the invariant culture;
    ''' a number passed in is used as it is.
    ''' </summary>
    Public Function formatDataValueReverse(ByVal value As Object, ByVal type As String) As Long
        Dim shown As Double
        If TypeOf value Is String Then
            shown = Double.Parse(CStr(value), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
        Else
            shown = CDbl(value)
        End If
        Return CLng(Math.Round(shown / typeFactor(type)))
    End Function

    Private Function newLabel(ByVal text As String, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer) As Label
        Dim lbl As New Label
        lbl.Text = text
        lbl.Left = left
        lbl.Top = top + 3
        If width > 0 Then
            lbl.Width = width
            lbl.AutoEllipsis = True
        Else
            lbl.AutoSize = True
        End If
        Return lbl
    End Function

    ''' <summary>
    ''' A ComboBox of the given items showing item index; indexes past the items get numbered
    ''' items so that every stored value can be shown and written back.
    ''' </summary>
    Private Function newCombo(ByVal name As String, ByVal items As String(), ByVal index As Integer, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer) As ComboBox
        Dim cbo As New ComboBox
        cbo.Name = name
        cbo.DropDownStyle = ComboBoxStyle.DropDownList
        cbo.Left = left
        cbo.Top = top
        cbo.Width = width
        If items IsNot Nothing Then cbo.Items.AddRange(items)
        Do While cbo.Items.Count <= index
            cbo.Items.Add(CStr(cbo.Items.Count))
        Loop
        cbo.SelectedIndex = index
        Return cbo
    End Function

    ''' <summary>
    ''' One parameter row: its label, then one TextBox named prefix &amp; row (so ExtractNumbers
    ''' of the name gives the row) at left, showing value scaled by type. width (in characters)
    ''' and maxLength apply when not 0.
    ''' </summary>
    Public Sub addParameterRow(ByVal page As TabPage, ByVal prefix As String, ByVal label As String, ByVal type As String, ByVal left As Integer, ByVal row As Integer, ByVal value As Object, ByVal width As Integer, ByVal maxLength As Integer)
        Dim top As Integer = rowTop(row)
        Dim txt As New TextBox
        txt.Name = prefix & row
        txt.Left = left
        txt.Top = top
        txt.Width = 60
        If width > 0 Then txt.Width = width * 8
        If maxLength > 0 Then txt.MaxLength = maxLength
        txt.TextAlign = HorizontalAlignment.Right
        txt.Text = formatDataValue(value, type)
        page.Controls.Add(newLabel(label, left - 175, top, 170))
        page.Controls.Add(txt)
    End Sub

    ''' <summary>
    ''' One point of a sensor curve (rows 131-136 oil, 137-142 temperature, six to a table): the
    ''' table title and column heading when given, one TextBox and its unit.
    ''' </summary>
    Public Sub addSensorRow(ByVal page As TabPage, ByVal prefix As String, ByVal label As String, ByVal header As String, ByVal type As String, ByVal unit As String, ByVal left As Integer, ByVal row As Integer, ByVal value As Object, ByVal extra As String)
        Dim top As Integer = 50 + ((row - 131) Mod 6) * 22
        Dim txt As New TextBox
        If label <> "" Then page.Controls.Add(newLabel(label, left - 80, 5, 0))
        If header <> "" Then page.Controls.Add(newLabel(header, left, 25, 0))
        txt.Name = prefix & row
        txt.Left = left
        txt.Top = top
        txt.Width = 42
        txt.TextAlign = HorizontalAlignment.Right
        txt.Text = formatDataValue(value, type)
        page.Controls.Add(txt)
        page.Controls.Add(newLabel(unit & extra, left + 44, top, 0))
    End Sub

    ''' <summary>
    ''' One time of the weekly schedule: label, an hour and a ten-minute ComboBox. The stored byte
    ''' is (hour index + 1) × 6 + minute index, so hour index k is hour k + 1.
    ''' </summary>
    Public Sub addWorkoutRow(ByVal page As TabPage, ByVal prefix As String, ByVal label As String, ByVal left As Integer, ByVal row As Integer, ByVal value As Object, ByVal day As Integer)
        Dim top As Integer = 40 + (row Mod ROWS_PER_COLUMN) * 25
        Dim stored As Integer = CInt(value)
        Dim hours(23) As String
        Dim i As Integer
        For i = 0 To 23
            hours(i) = CStr(i + 1)
        Next
        page.Controls.Add(newLabel(label, left, top, 60))
        page.Controls.Add(newCombo(prefix & "Hour" & day, hours, stored \ 6 - 1, left + 60, top, 50))
        page.Controls.Add(newCombo(prefix & "Minute" & day, New String() {"0", "10", "20", "30", "40", "50"}, stored Mod 6, left + 115, top, 50))
    End Sub

    ''' <summary>
    ''' One input definition: label, description, then six ComboBoxes for bits 0-1, 2-3, 4, 5, 6
    ''' and 7 of the INDEF byte, under the column headings at left + 40 .. left + 605.
    ''' </summary>
    Public Sub addInDefRow(ByVal page As TabPage, ByVal prefix As String, ByVal label As String, ByVal left As Integer, ByVal row As Integer, ByVal value As Object, ByVal description As String)
        Dim top As Integer = rowTop(row)
        Dim stored As Integer = CInt(value)
        Dim fieldValues() As Integer = {stored And 3, (stored >> 2) And 3, (stored >> 4) And 1, (stored >> 5) And 1, (stored >> 6) And 1, (stored >> 7) And 1}
        Dim fieldLeft() As Integer = {170, 270, 390, 470, 530, 605}
        Dim fieldWidth() As Integer = {95, 115, 75, 55, 70, 80}
        Dim i As Integer
        page.Controls.Add(newLabel(label, left - 60, top, 58))
        page.Controls.Add(newLabel(description, left + 40, top, 125))
        For i = 0 To 5
            page.Controls.Add(newCombo(prefix & row & "_" & i, indefFields(i), fieldValues(i), left + fieldLeft(i), top, fieldWidth(i)))
        Next
    End Sub

    ''' <summary>
    ''' One relay definition: label and a ComboBox of relayDefinitions whose index is the value.
    ''' </summary>
    Public Sub addRelDefRow(ByVal page As TabPage, ByVal name As String, ByVal label As String, ByVal left As Integer, ByVal row As Integer, ByVal value As Object)
        Dim top As Integer = rowTop(row)
        page.Controls.Add(newLabel(label, left - 60, top, 58))
        page.Controls.Add(newCombo(name, relayDefinitions, CInt(value), left, top, 180))
    End Sub

    ''' <summary>
    ''' One counter or journal line, display only: its label and the value with its unit. Rows
    ''' past 25 go to a second column.
    ''' </summary>
    Public Sub addCounterRow(ByVal page As TabPage, ByVal name As String, ByVal label As String, ByVal value As String, ByVal row As Integer, ByVal left As Integer, ByVal unit As String)
        Dim top As Integer = rowTop(row)
        Dim column As Integer = (row \ ROWS_PER_COLUMN) * 480
        Dim lblValue As Label = newLabel(Trim(value & " " & unit), left + column, top, 0)
        lblValue.Name = name
        page.Controls.Add(newLabel(label, 20 + column, top, 130))
        page.Controls.Add(lblValue)
    End Sub

    ''' <summary>
    ''' Reads one list of ParameterLabels.xml: the list named name in the current language
    ''' (English when the language has none) made for chooseDevice, else the one without models.
    ''' types receives the type attributes.
    ''' </summary>
    Private Function readList(ByVal doc As Xml.XmlDocument, ByVal name As String, ByRef types As String()) As String()
        Dim chosen As Xml.XmlElement = Nothing
        Dim lang As String
        For Each lang In New String() {language, "en"}
            For Each lst As Xml.XmlElement In doc.SelectNodes("/parameterLabels/list[@name='" & name & "' and @lang='" & lang & "']")
                If lst.GetAttribute("models") = "" And chosen Is Nothing Then chosen = lst
                If Array.IndexOf(lst.GetAttribute("models").Split(" "c), chooseDevice) >= 0 Then chosen = lst
            Next
            If chosen IsNot Nothing Then Exit For
        Next
        Dim items As Xml.XmlNodeList = chosen.SelectNodes("item")
        Dim texts(items.Count - 1) As String
        ReDim types(items.Count - 1)
        For i As Integer = 0 To items.Count - 1
            texts(i) = items(i).InnerText
            types(i) = CType(items(i), Xml.XmlElement).GetAttribute("type")
        Next
        Return texts
    End Function

    ''' <summary>
    ''' Called before every build of the tabs. Loads the labels and types from
    ''' ParameterLabels.xml beside the program, and splits OPMODE_1..4 into the bit fields the
    ''' read-back joins again, so fields not shown on screen are written back unchanged.
    ''' </summary>
    Public Sub getParameters()
        Dim doc As New Xml.XmlDocument
        Dim unused As String() = Nothing
        Dim i As Integer
        doc.Load(System.IO.Path.Combine(Application.StartupPath, "ParameterLabels.xml"))
        programs = readList(doc, "programs", programTypes)
        programsOnlyPC = readList(doc, "programsOnlyPC", programTypesOnlyPC)
        generalCounters = readList(doc, "generalCounters", unused)
        relayDefinitions = readList(doc, "relayDefinitions", unused)
        For i = 0 To 5
            indefFields(i) = readList(doc, "indef" & i, unused)
        Next

        opmode1_0 = getNthBit(OPMODE_1, 0)
        opmode1_1 = getNthBit(OPMODE_1, 1)
        opmode1_2 = getNthBit(OPMODE_1, 2)
        opmode1_3 = getNthBit(OPMODE_1, 3)
        opmode1_4 = getNthBit(OPMODE_1, 4)
        opmode1_5 = getNthBit(OPMODE_1, 5)
        opmode1_6 = getNthBit(OPMODE_1, 6)
        opmode1_7 = getNthBit(OPMODE_1, 7)

        opmode2_0 = getNthBit(OPMODE_2, 0)
        opmode2_1 = getNthBit(OPMODE_2, 1)
        opmode2_23 = getNthBit(OPMODE_2, 2, 3)
        opmode2_4 = getNthBit(OPMODE_2, 4)
        opmode2_5 = getNthBit(OPMODE_2, 5)
        opmode2_6 = getNthBit(OPMODE_2, 6)
        opmode2_7 = getNthBit(OPMODE_2, 7)
        cevrilen1Opmode2_1 = LongToBinary(opmode2_1, True)
        cevrilen2Opmode2_1 = cevrilen1Opmode2_1.Substring(cevrilen1Opmode2_1.Length - 1, 1)
        cevrilen1Opmode2_23 = LongToBinary(opmode2_23, True)
        cevrilen2Opmode2_23 = cevrilen1Opmode2_23.Substring(cevrilen1Opmode2_23.Length - 2, 2)

        opmode3_01 = getNthBit(OPMODE_3, 0, 1)
        opmode3_2 = getNthBit(OPMODE_3, 2)
        opmode3_3 = getNthBit(OPMODE_3, 3)
        opmode3_4 = getNthBit(OPMODE_3, 4)
        opmode3_5 = getNthBit(OPMODE_3, 5)
        opmode3_6 = getNthBit(OPMODE_3, 6)
        opmode3_7 = getNthBit(OPMODE_3, 7)
        cevrilen1Opmode3_01 = LongToBinary(opmode3_01, True)
        cevrilen2Opmode3_01 = cevrilen1Opmode3_01.Substring(cevrilen1Opmode3_01.Length - 2, 2)

        opmode4_01 = getNthBit(OPMODE_4, 0, 1)
        opmode4_2 = getNthBit(OPMODE_4, 2)
        opmode4_3 = getNthBit(OPMODE_4, 3)
        opmode4_4 = getNthBit(OPMODE_4, 4)
        opmode4_5 = getNthBit(OPMODE_4, 5)
        opmode4_67 = getNthBit(OPMODE_4, 6, 7)
        cevrilen1Opmode4_01 = LongToBinary(opmode4_01, True)
        cevrilen2Opmode4_01 = cevrilen1Opmode4_01.Substring(cevrilen1Opmode4_01.Length - 2, 2)
        cevrilen1Opmode4_67 = LongToBinary(opmode4_67, True)
        cevrilen2Opmode4_67 = cevrilen1Opmode4_67.Substring(cevrilen1Opmode4_67.Length - 2, 2)
    End Sub

End Module
