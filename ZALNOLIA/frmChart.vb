''' <summary>
''' Plots one measurement over one day. Load takes the measurement from whichever radio button is
''' checked in the report selection window held in chartForm, which must be set before this window
''' opens. readDay loads that day's rows into the parallel hours and values lists and invalidates
''' the panel. The Paint handler then draws only from those lists, scaling the hour to x and the
''' value to y. Changing the date re-runs readDay, so the panel always shows the date picker's day.
''' </summary>
Public Class frmChart

    Private dataName As String
    Private dataDay As String
    ''' <summary>
    ''' hours and values are filled in step, so entry i of each belongs to the same row.
    ''' </summary>
    Private hours As New List(Of Double)
    Private values As New List(Of Double)

    ''' <summary>
    ''' Shows the measurement checked in the report selection window (chartForm) for the day of
    ''' dtpDate, today at first.
    ''' </summary>
    Private Sub frmChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frm As frmReportSelect = chartForm
        Dim rb As RadioButton
        ' Setting Value raises ValueChanged while dataName is still Nothing, and the guard in
        ' dtpDate_ValueChanged skips that read. The explicit readDay below does the first one.
        dtpDate.Value = Today
        ' When several buttons are checked, the last one in control order wins.
        For Each rb In frm.GroupBox1.Controls
            If rb.Checked Then
                dataName = frm.gaugeNames.Item(rb.Name)
            End If
        Next
        readDay()
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If dataName IsNot Nothing Then readDay()
    End Sub

    ''' <summary>
    ''' Reads the day's rows of the measurement; hours holds each row's time of day in hours.
    ''' </summary>
    Private Sub readDay()
        Dim rs As ADODB.Recordset
        Dim dateStr As String
        ' The invariant culture keeps the digits and order fixed whatever the user's culture is.
        dataDay = dtpDate.Value.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        hours.Clear()
        values.Clear()
        rs = getReportTXT(dataName, dataDay)
        Do While Not rs.EOF
            dateStr = rs.Fields("data_date").Value
            ' VB's / divides as Double, so 13:45 becomes 13 + 45/60 = 13.75 hours.
            hours.Add(CInt(formatDateStr(dateStr, dateTypes.hourStr)) + CInt(formatDateStr(dateStr, dateTypes.minStr)) / 60)
            ' Val reads the leading number of the text, and text that does not start with a number
            ' gives 0.
            values.Add(Val(rs.Fields("data_value").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        pnlChart.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws the values as a line over the hours 00 to 24 of the day; the value axis spans the
    ''' day's smallest to largest value.
    ''' </summary>
    Private Sub pnlChart_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlChart.Paint
        Dim g As Graphics = e.Graphics
        ' The margins leave 60 px on the left for the value labels, 20 px on the right, and 30 px
        ' above and below.
        Dim area As New Rectangle(60, 30, pnlChart.Width - 80, pnlChart.Height - 60)
        ' With no rows the axis defaults to 0 to 1, so the grid and its labels still draw.
        Dim minValue As Double = 0, maxValue As Double = 1
        Dim i As Integer
        If values.Count > 0 Then
            minValue = values.Min
            maxValue = values.Max
            ' Equal values would divide by zero in the point math. For example, a day of all 5s
            ' gets an axis from 4 to 6, and the line runs through the middle.
            If maxValue = minValue Then
                minValue -= 1
                maxValue += 1
            End If
        End If

        ' "0000" is appended so the day is passed in the same day-plus-hour-and-minute shape as
        ' the hour labels below.
        g.DrawString(dataName & "  " & formatDateStr(dataDay & "0000", dateTypes.dateStr), Font, Brushes.Black, area.Left, 8)
        For i = 0 To 24
            Dim x As Single = area.Left + area.Width * i / 24
            g.DrawLine(Pens.Gainsboro, x, area.Top, x, area.Bottom)
            ' Hour labels go on every second line and are shifted 8 px left so they sit under it.
            If i Mod 2 = 0 Then g.DrawString(formatDateStr(dataDay & i.ToString("00") & "00", dateTypes.hourStr), Font, Brushes.Black, x - 8, area.Bottom + 4)
        Next
        For i = 0 To 4
            Dim y As Single = area.Bottom - area.Height * i / 4
            g.DrawLine(Pens.Gainsboro, area.Left, y, area.Right, y)
            ' The quarter labels are min + range·i/4; for min 10 and max 30 they read 10, 15, 20,
            ' 25, 30 from bottom to top.
            g.DrawString((minValue + (maxValue - minValue) * i / 4).ToString("0.##"), Font, Brushes.Black, 4, y - 7)
        Next
        g.DrawRectangle(Pens.Black, area)

        ' With no values the upper bound is -1, which gives an empty array, so neither drawing
        ' branch below runs.
        Dim points(values.Count - 1) As PointF
        For i = 0 To values.Count - 1
            points(i) = New PointF(area.Left + area.Width * hours(i) / 24, area.Bottom - area.Height * (values(i) - minValue) / (maxValue - minValue))
        Next
        ' DrawLines needs at least two points, so a single reading is drawn as a 4 px dot instead.
        If points.Length > 1 Then g.DrawLines(Pens.Blue, points)
        If points.Length = 1 Then g.FillEllipse(Brushes.Blue, points(0).X - 2, points(0).Y - 2, 4, 4)
    End Sub

End Class
