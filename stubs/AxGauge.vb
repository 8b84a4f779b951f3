' Stand-ins for the gauge ActiveX controls (AxdtkmGauge1..7.AxctlGauge). Mono cannot host ActiveX,
' so each is a plain control that draws the value it was last given through setVar, with its name,
' unit and, when given, its scale (variables "name", "value", "unit", "min", "max"; numbers as the
' caller's culture writes them).
Namespace AxdtkmGauge

    Public Class GaugeControl
        Inherits Control

        Private ReadOnly variables As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Black
            ForeColor = Color.Lime
            Size = New Size(150, 110)
        End Sub

        Public Sub setLanguage(ByRef language As String)
            variables("language") = language
        End Sub

        Public Sub setVar(ByRef variable As String, ByRef value As String, ByRef side As Short)
            variables(variable) = value
            Invalidate()
        End Sub

        Public Function getVar(ByVal variable As String) As String
            Dim value As String = ""
            variables.TryGetValue(variable, value)
            Return value
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Using big As New Font(Font.FontFamily, 16, FontStyle.Bold), brush As New SolidBrush(ForeColor)
                g.DrawString(getVar("name"), Font, brush, 4, 4)
                g.DrawString((getVar("value") & " " & getVar("unit")).Trim(), big, brush, 4, Height \ 2 - 14)
                Dim min, max, value As Double
                If Double.TryParse(getVar("min"), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, min) AndAlso
                   Double.TryParse(getVar("max"), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, max) AndAlso max > min Then
                    Double.TryParse(getVar("value"), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, value)
                    Dim share As Double = Math.Max(0, Math.Min(1, (value - min) / (max - min)))
                    g.DrawRectangle(Pens.Gray, 4, Height - 22, Width - 9, 10)
                    g.FillRectangle(brush, 5, Height - 21, CInt((Width - 10) * share), 9)
                    g.DrawString(getVar("min") & " .. " & getVar("max"), Font, Brushes.Gray, 4, Height - 40)
                End If
            End Using
        End Sub
    End Class
End Namespace

Namespace AxdtkmGauge1
    Public Class AxctlGauge
        Inherits AxdtkmGauge.GaugeControl
    End Class
End Namespace

Namespace AxdtkmGauge2
    Public Class AxctlGauge
        Inherits AxdtkmGauge.GaugeControl
    End Class
End Namespace

Namespace AxdtkmGauge3
    Public Class AxctlGauge
        Inherits AxdtkmGauge.GaugeControl
    End Class
End Namespace

Namespace AxdtkmGauge5
    Public Class AxctlGauge
        Inherits AxdtkmGauge.GaugeControl
    End Class
End Namespace

Namespace AxdtkmGauge6
    Public Class AxctlGauge
        Inherits AxdtkmGauge.GaugeControl
    End Class
End Namespace

Namespace AxdtkmGauge7
    Public Class AxctlGauge
        Inherits AxdtkmGauge.GaugeControl
    End Class
End Namespace
