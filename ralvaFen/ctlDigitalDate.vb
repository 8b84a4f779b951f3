' Draws a six-digit seven-segment LED readout from 42 PictureBox rectangles, with two blinking
' colon labels: one between digits 2 and 3, and one between digits 4 and 5. The constructor fills
' the segment arrays and then calls drawGauge. drawGauge runs again on every Resize and Paint,
' sizes each rectangle from the control height, and reapplies the stored text through writeDigit.
' setValue turns an integer into text and hands it to writeDigit, which keeps that text in the
' value field and maps each character to lit or dim segments. The controlInit flag stops drawGauge
' from touching the arrays before they are filled.
Option Strict Off
''' <summary>
''' The ProgId attribute sets the COM programmatic identifier used when the class is exposed to COM,
''' and it is given exactly as written.
''' </summary>
<System.Runtime.InteropServices.ProgId("ctlGauge_NET.ctlGauge")> Public Class ctlDigitalDate
    Inherits System.Windows.Forms.UserControl

    'line 1
    Private line1(6) As PictureBox
    'line 2
    Private line2(6) As PictureBox
    'line 3
    Private line3(6) As PictureBox
    'line 4
    Private line4(6) As PictureBox
    'line 5
    Private line5(6) As PictureBox
    'line 6
    Private line6(6) As PictureBox

    ''' <summary>
    ''' Stays False until all 42 PictureBoxes exist and are in Controls. drawGauge skips all layout
    ''' while it is False, so a Resize or Paint that arrives early cannot touch empty array slots.
    ''' </summary>
    Private controlInit As Boolean

    ''' <summary>
    ''' Length of each horizontal bar and height of each vertical bar. drawGauge recomputes it as 4
    ''' * lineWidth.
    ''' </summary>
    Private digitWidth As Integer

    ''' <summary>
    ''' Segment thickness in pixels: one thirteenth of the control height, never less than 1.
    ''' </summary>
    Private lineWidth As Short

    ''' <summary>
    ''' Last raw text passed to writeDigit, kept so drawGauge can show it again after a resize or
    ''' repaint. It starts empty, which shows six blank digits.
    ''' </summary>
    Private value As String = ""

    '**********************************************************************************
    ' setValue
    '
    ' Sets the current value of the digital display
    '
    '**********************************************************************************
    Public Sub setValue(ByRef value As Integer)
        ' CStr gives plain digits, with a leading minus for negatives. The minus maps to a blank
        ' digit, so -42 shows as four blanks then 4 and 2. Any value longer than six characters,
        ' such as 1234567, makes writeDigit raise an exception.
        writeDigit(CStr(value))
    End Sub

    '**********************************************************************************
    ' writeDigit
    '
    ' writes the number passed to it to the control
    '
    '**********************************************************************************

    Private Sub writeDigit(ByRef number As String)
        Dim count As Integer
        Dim bitCount As Integer
        Dim segments As String

        ' Stored before the comma is removed and before padding, so each later redraw repeats the
        ' same processing on the raw text.
        value = number

        Dim tempNumber As String
        Dim segmentBit As Byte

        ' Writes the position of the first comma (0 when there is none) to the debug listeners. It
        ' has no effect on the display.
        System.Diagnostics.Debug.WriteLine(InStr(number, ","))


        'takes the comma out if there is one
        tempNumber = Replace(number, ",", "")

        ' Right-aligns the text in six places: "1234" becomes "  1234", so the two leftmost digits
        ' go blank. Text still longer than six characters after comma removal gives Space a
        ' negative count, and Space then raises an ArgumentException.
        tempNumber = Space(6 - Len(tempNumber)) & tempNumber

        ' count is the digit position, with 0 the leftmost. On the pass with count = 6, Mid reads
        ' past the six characters and returns an empty string. No array matches that position
        ' below, so the pass changes nothing.
        For count = 0 To 6
            'get a bit pattern for the number to write
            segments = Mid(tempNumber, count + 1, 1)
            ' Each pattern lists segments in index order: 0 top, 1 upper left, 2 upper right, 3
            ' middle, 4 lower left, 5 lower right, 6 bottom. This matches where drawGauge places
            ' each array element. "1" = "0010010" lights only 2 and 5, the two right-hand
            ' verticals. Any other character, including the padding spaces and a minus sign,
            ' blanks the digit.
            Select Case segments
                Case "0"
                    segments = "1110111"
                Case "1"
                    segments = "0010010"
                Case "2"
                    segments = "1011101"
                Case "3"
                    segments = "1011011"
                Case "4"
                    segments = "0111010"
                Case "5"
                    segments = "1101011"
                Case "6"
                    segments = "1101111"
                Case "7"
                    segments = "1010010"
                Case "8"
                    segments = "1111111"
                Case "9"
                    segments = "1111010"
                Case Else
                    segments = "0000000"
            End Select

            For bitCount = 0 To 7 - 1
                ' Mid is 1-based while the arrays are 0-based, hence bitCount + 1. CByte turns the
                ' "0" or "1" character into 0 or 1.
                segmentBit = CByte(Mid(segments, bitCount + 1, 1))
                ' Sends the bit to the array for this digit position; line1 is the leftmost digit
                ' and line6 the rightmost.
                Select Case count
                    Case 0
                        If segmentBit = 0 Then
                            ' Unlit segments are painted dark red (64, 0, 0) instead of hidden, so
                            ' the outline of the whole digit stays faintly visible. Lit segments
                            ' get Color.Red.
                            line1(bitCount).BackColor = System.Drawing.Color.FromArgb(64, 0, 0)
                        Else
                            line1(bitCount).BackColor = System.Drawing.Color.Red
                        End If
                    Case 1
                        If segmentBit = 0 Then
                            line2(bitCount).BackColor = System.Drawing.Color.FromArgb(64, 0, 0)
                        Else
                            line2(bitCount).BackColor = System.Drawing.Color.Red
                        End If
                    Case 2
                        If segmentBit = 0 Then
                            line3(bitCount).BackColor = System.Drawing.Color.FromArgb(64, 0, 0)
                        Else
                            line3(bitCount).BackColor = System.Drawing.Color.Red
                        End If
                    Case 3
                        If segmentBit = 0 Then
                            line4(bitCount).BackColor = System.Drawing.Color.FromArgb(64, 0, 0)
                        Else
                            line4(bitCount).BackColor = System.Drawing.Color.Red
                        End If
                    Case 4
                        If segmentBit = 0 Then
                            line5(bitCount).BackColor = System.Drawing.Color.FromArgb(64, 0, 0)
                        Else
                            line5(bitCount).BackColor = System.Drawing.Color.Red
                        End If
                    Case 5
                        If segmentBit = 0 Then
                            line6(bitCount).BackColor = System.Drawing.Color.FromArgb(64, 0, 0)
                        Else
                            line6(bitCount).BackColor = System.Drawing.Color.Red
                        End If
                End Select
            Next
        Next

    End Sub


    '**********************************************************************************
    ' tmrColon_Tick
    '
    ' Handles the blinking of the colon
    '**********************************************************************************

    Private Sub tmrColon_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrColon.Tick
        ' Static keeps the phase between ticks. It starts at 0, so the first tick dims both colons
        ' and each later tick flips them. One full blink therefore takes two ticks.
        Static dot As Short
        If dot = 0 Then
            lblColon1.ForeColor = System.Drawing.Color.FromArgb(64, 0, 0)
            lblColon2.ForeColor = System.Drawing.Color.FromArgb(64, 0, 0)
            dot = 1
        Else
            lblColon1.ForeColor = System.Drawing.Color.Red
            lblColon2.ForeColor = System.Drawing.Color.Red
            dot = 0
        End If

    End Sub

    '*****************************************************************************************
    'custom event declaration
    '*****************************************************************************************
    Public Event visibilityChange()

    '*****************************************************************************************
    'backgroundColorChange
    '*****************************************************************************************

    Public Event backgroundColorChange()

    '*****************************************************************************************
    'backgroundColor
    '
    'property which is associated with the background color of the control
    '*****************************************************************************************

    Dim m_backgroundColor As System.Drawing.Color

    ''' <summary>
    ''' OLE color value 0, which ColorTranslator.FromOle turns into black in UserControl_Initialize.
    ''' </summary>
    Private Const m_def_backgroundColor As Short = 0

    '*****************************************************************************************
    'UserControl_Initialize()
    '
    'sets the values of the default properties for the control.
    '*****************************************************************************************
    Private Sub UserControl_Initialize()

        m_backgroundColor = System.Drawing.ColorTranslator.FromOle(m_def_backgroundColor)

        ' Both the control background and, later, lblColon1's background come from
        ' m_backgroundColor, so the colon label blends into the control.
        Me.BackColor = m_backgroundColor

        Dim count As Integer

        'populate the control arrays here
        For count = 0 To 6
            'line 1
            line1(count) = New PictureBox
            ' Each pass creates one box for each of the six digit arrays at this segment index, so
            ' there are 42 boxes after the loop.
            line2(count) = New PictureBox
            line3(count) = New PictureBox
            line4(count) = New PictureBox
            line5(count) = New PictureBox
            line6(count) = New PictureBox

            line1(count).Visible = True
            line2(count).Visible = True
            line3(count).Visible = True
            line4(count).Visible = True
            line5(count).Visible = True
            line6(count).Visible = True

            'need to add them here
            Me.Controls.AddRange(New System.Windows.Forms.Control() {line1(count)})
            ' A box appears on screen only once it is in Controls. Without this step, the
            ' BackColor changes made by writeDigit would never be seen.
            Me.Controls.AddRange(New System.Windows.Forms.Control() {line2(count)})
            Me.Controls.AddRange(New System.Windows.Forms.Control() {line3(count)})
            Me.Controls.AddRange(New System.Windows.Forms.Control() {line4(count)})
            Me.Controls.AddRange(New System.Windows.Forms.Control() {line5(count)})
            Me.Controls.AddRange(New System.Windows.Forms.Control() {line6(count)})

        Next

        ' Set only after every array slot is filled, so the drawGauge call below, and any later
        ' Resize or Paint, can safely lay out the segments.
        controlInit = True

        drawGauge()

    End Sub

    Private Sub ctlDigitalDate_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Every repaint reruns the whole layout and reapplies the stored text by way of the Resize
        ' handler.
        ctlDigitalDate_Resize(Me, New System.EventArgs)

    End Sub

    Private Sub ctlDigitalDate_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        drawGauge()

    End Sub

    '*****************************************************************************************
    'drawGauge
    '
    'Calculates and draws the gauge
    '*****************************************************************************************
    Public Sub drawGauge()

        ' Height / 13 follows from the vertical stack: a one-unit top margin, the top bar, a
        ' four-unit vertical, the middle bar, another four-unit vertical, the bottom bar and a
        ' one-unit bottom margin. For Height 130, lineWidth is 10 and digitWidth is 40. CShort
        ' rounds the quotient, so heights below 7 give 0 before the clamp.
        lineWidth = CShort(Me.Height / 13)

        If lineWidth < 1 Then
            lineWidth = 1
        End If

        digitWidth = 4 * lineWidth

        'set the sizes of the rectangles which make up the
        'title.
        If controlInit Then
            'LINE 1
            'line 1, 1
            line1(0).Left = lineWidth * 2
            ' The top bar is indented two lineWidths so the left vertical, placed one lineWidth to
            ' its left, still has a lineWidth of margin. With lineWidth 10 the bar covers x 20-60
            ' and y 10-20.
            line1(0).Top = lineWidth
            line1(0).Width = digitWidth
            line1(0).Height = lineWidth

            'line 1, 2
            line1(1).Left = line1(0).Left - lineWidth
            ' Verticals sit one lineWidth left or right of the bar and start just below it, so
            ' bars and verticals meet at their corners without overlapping. With lineWidth 10 this
            ' one covers x 10-20 and y 20-60.
            line1(1).Top = line1(0).Top + lineWidth
            line1(1).Width = lineWidth
            line1(1).Height = digitWidth

            'line 1, 3
            line1(2).Left = line1(0).Left + digitWidth
            line1(2).Top = line1(1).Top
            line1(2).Width = lineWidth
            line1(2).Height = digitWidth

            'line 1, 4
            line1(3).Left = lineWidth * 2
            ' The middle bar lies one vertical plus one bar below the top bar: y 60 when lineWidth
            ' is 10.
            line1(3).Top = line1(0).Top + digitWidth + lineWidth
            line1(3).Width = digitWidth
            line1(3).Height = lineWidth

            'line 1, 5
            line1(4).Left = line1(3).Left - lineWidth
            line1(4).Top = line1(3).Top + lineWidth
            line1(4).Width = lineWidth
            line1(4).Height = digitWidth

            'line 1, 6
            line1(5).Left = line1(3).Left + digitWidth
            line1(5).Top = line1(3).Top + lineWidth
            line1(5).Width = lineWidth
            line1(5).Height = digitWidth

            'line 1, 7
            line1(6).Left = lineWidth * 2
            ' The bottom bar lies below the lower verticals. With lineWidth 10 it spans y 110-120,
            ' leaving the one-unit bottom margin in a 130-pixel control.
            line1(6).Top = line1(3).Top + digitWidth + lineWidth
            line1(6).Width = digitWidth
            line1(6).Height = lineWidth

            'LINE 2
            'line 2, 1
            line2(0).Left = line1(0).Left + digitWidth + (lineWidth * 3)
            line2(0).Top = lineWidth
            line2(0).Width = digitWidth
            line2(0).Height = lineWidth

            'line 2, 2
            line2(1).Left = line2(0).Left - lineWidth
            line2(1).Top = line2(0).Top + lineWidth
            line2(1).Width = lineWidth
            line2(1).Height = digitWidth

            'line 2, 3
            line2(2).Left = line2(0).Left + digitWidth
            line2(2).Top = line2(1).Top
            line2(2).Width = lineWidth
            line2(2).Height = digitWidth

            'line 2, 4
            line2(3).Left = line2(0).Left
            line2(3).Top = line2(0).Top + digitWidth + lineWidth
            line2(3).Width = digitWidth
            line2(3).Height = lineWidth

            'line 2, 5
            line2(4).Left = line2(3).Left - lineWidth
            line2(4).Top = line2(3).Top + lineWidth
            line2(4).Width = lineWidth
            line2(4).Height = digitWidth

            'line 2, 6
            line2(5).Left = line2(3).Left + digitWidth
            line2(5).Top = line2(3).Top + lineWidth
            line2(5).Width = lineWidth
            line2(5).Height = digitWidth

            'line 2, 7
            line2(6).Left = line2(0).Left
            line2(6).Top = line2(3).Top + digitWidth + lineWidth
            line2(6).Width = digitWidth
            line2(6).Height = lineWidth

            '*****************************************************
            'colons 1
            Dim oldFont As System.Drawing.Font = lblColon1.Font
            ' The font size is three digit widths in pixels, so the colon grows and shrinks with
            ' the control height.
            lblColon1.Font = New System.Drawing.Font("Arial", digitWidth * 3, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(162, Byte))
            ' A new font replaces the old one, so the old font is disposed to release its
            ' resources. The identity check keeps the font now in use from being disposed.
            If lblColon1.Font IsNot oldFont Then oldFont.Dispose()
            ' The label starts at digit 2's right vertical and is sent behind the segments, so the
            ' digit is drawn over any overlap. Top centres the label vertically using its height
            ' after the font change.
            lblColon1.Left = line2(2).Left
            lblColon1.Top = (Me.Height - lblColon1.Height) / 2
            lblColon1.BackColor = m_backgroundColor
            lblColon1.SendToBack()

            '*****************************************************
            'LINE 3
            'line 3, 1
            line3(0).Left = (lblColon1.Left + lblColon1.Width) - lineWidth
            line3(0).Top = lineWidth
            line3(0).Width = digitWidth
            line3(0).Height = lineWidth

            'line 3, 2
            line3(1).Left = line3(0).Left - lineWidth
            line3(1).Top = line3(0).Top + lineWidth
            line3(1).Width = lineWidth
            line3(1).Height = digitWidth

            'line 3, 3
            line3(2).Left = line3(0).Left + digitWidth
            line3(2).Top = line3(1).Top
            line3(2).Width = lineWidth
            line3(2).Height = digitWidth

            'line 3, 4
            line3(3).Left = line3(0).Left
            line3(3).Top = line3(0).Top + digitWidth + lineWidth
            line3(3).Width = digitWidth
            line3(3).Height = lineWidth

            'line 3, 5
            line3(4).Left = line3(3).Left - lineWidth
            line3(4).Top = line3(3).Top + lineWidth
            line3(4).Width = lineWidth
            line3(4).Height = digitWidth

            'line 3, 6
            line3(5).Left = line3(3).Left + digitWidth
            line3(5).Top = line3(3).Top + lineWidth
            line3(5).Width = lineWidth
            line3(5).Height = digitWidth

            'line 3, 7
            line3(6).Left = line3(0).Left
            line3(6).Top = line3(3).Top + digitWidth + lineWidth
            line3(6).Width = digitWidth
            line3(6).Height = lineWidth

            '*****************************************************
            'LINE 4
            'line 4, 1
            line4(0).Left = line3(0).Left + digitWidth + (lineWidth * 3)
            line4(0).Top = lineWidth
            line4(0).Width = digitWidth
            line4(0).Height = lineWidth

            'line 4, 2
            line4(1).Left = line4(0).Left - lineWidth
            line4(1).Top = line4(0).Top + lineWidth
            line4(1).Width = lineWidth
            line4(1).Height = digitWidth

            'line 4, 3
            line4(2).Left = line4(0).Left + digitWidth
            line4(2).Top = line4(1).Top
            line4(2).Width = lineWidth
            line4(2).Height = digitWidth

            'line 4, 4
            line4(3).Left = line4(0).Left
            line4(3).Top = line4(0).Top + digitWidth + lineWidth
            line4(3).Width = digitWidth
            line4(3).Height = lineWidth

            'line 4, 5
            line4(4).Left = line4(3).Left - lineWidth
            line4(4).Top = line4(3).Top + lineWidth
            line4(4).Width = lineWidth
            line4(4).Height = digitWidth

            'line 4, 6
            line4(5).Left = line4(3).Left + digitWidth
            line4(5).Top = line4(3).Top + lineWidth
            line4(5).Width = lineWidth
            line4(5).Height = digitWidth

            'line 4, 7
            line4(6).Left = line4(0).Left
            line4(6).Top = line4(3).Top + digitWidth + lineWidth
            line4(6).Width = digitWidth
            line4(6).Height = lineWidth

            'colons 2
            oldFont = lblColon2.Font
            lblColon2.Font = New System.Drawing.Font("Arial", digitWidth * 3, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(162, Byte))
            If lblColon2.Font IsNot oldFont Then oldFont.Dispose()
            ' Placed against digit 4's right vertical and centred vertically, like the first
            ' colon. Digit 5 below is positioned from this label's width.
            lblColon2.Left = line4(2).Left
            lblColon2.Top = (Me.Height - lblColon2.Height) / 2
            lblColon2.SendToBack()

            'LINE 5
            'line 5, 1
            line5(0).Left = (lblColon2.Left + lblColon2.Width) - lineWidth
            line5(0).Top = lineWidth
            line5(0).Width = digitWidth
            line5(0).Height = lineWidth

            'line 5, 2
            line5(1).Left = line5(0).Left - lineWidth
            line5(1).Top = line5(0).Top + lineWidth
            line5(1).Width = lineWidth
            line5(1).Height = digitWidth

            'line 5, 3
            line5(2).Left = line5(0).Left + digitWidth
            line5(2).Top = line5(1).Top
            line5(2).Width = lineWidth
            line5(2).Height = digitWidth

            'line 5, 4
            line5(3).Left = line5(0).Left
            line5(3).Top = line5(0).Top + digitWidth + lineWidth
            line5(3).Width = digitWidth
            line5(3).Height = lineWidth

            'line 5, 5
            line5(4).Left = line5(3).Left - lineWidth
            line5(4).Top = line5(3).Top + lineWidth
            line5(4).Width = lineWidth
            line5(4).Height = digitWidth

            'line 5, 6
            line5(5).Left = line5(3).Left + digitWidth
            line5(5).Top = line5(3).Top + lineWidth
            line5(5).Width = lineWidth
            line5(5).Height = digitWidth

            'line 5, 7
            line5(6).Left = line5(0).Left
            line5(6).Top = line5(3).Top + digitWidth + lineWidth
            line5(6).Width = digitWidth
            line5(6).Height = lineWidth

            '*****************************************************
            'LINE 6
            'line 6, 1
            line6(0).Left = line5(0).Left + digitWidth + (lineWidth * 3)
            line6(0).Top = lineWidth
            line6(0).Width = digitWidth
            line6(0).Height = lineWidth

            'line 6, 2
            line6(1).Left = line6(0).Left - lineWidth
            line6(1).Top = line6(0).Top + lineWidth
            line6(1).Width = lineWidth
            line6(1).Height = digitWidth

            'line 6, 3
            line6(2).Left = line6(0).Left + digitWidth
            line6(2).Top = line6(1).Top
            line6(2).Width = lineWidth
            line6(2).Height = digitWidth

            'line 6, 4
            line6(3).Left = line6(0).Left
            line6(3).Top = line6(0).Top + digitWidth + lineWidth
            line6(3).Width = digitWidth
            line6(3).Height = lineWidth

            'line 6, 5
            line6(4).Left = line6(3).Left - lineWidth
            line6(4).Top = line6(3).Top + lineWidth
            line6(4).Width = lineWidth
            line6(4).Height = digitWidth

            'line 6, 6
            line6(5).Left = line6(3).Left + digitWidth
            line6(5).Top = line6(3).Top + lineWidth
            line6(5).Width = lineWidth
            line6(5).Height = digitWidth

            'line 6, 7
            line6(6).Left = line6(0).Left
            line6(6).Top = line6(3).Top + digitWidth + lineWidth
            line6(6).Width = digitWidth
            line6(6).Height = lineWidth

            'write the digit
            writeDigit(value)

        End If

    End Sub

    Public Sub New()
        MyBase.New()

        ' Required methods of the VB Component Designer
        InitializeComponent()

        ' Must run after InitializeComponent, because the drawGauge call at its end reads and
        ' restyles lblColon1 and lblColon2.
        UserControl_Initialize()

    End Sub


End Class
