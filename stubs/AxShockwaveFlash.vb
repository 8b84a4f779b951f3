' Stand-in for the Flash player ActiveX control (AxShockwaveFlashObjects) used by the status panel.
' Flash is a renderer that cannot be had here: this plain control lists the variables it was given
' and offers the panel's four run-mode buttons, which raise FSCommand as the animation did.
Namespace AxShockwaveFlashObjects

    Public Class _IShockwaveFlashEvents_FSCommandEvent
        Public command As String
        Public args As String

        Public Sub New(ByVal command As String, ByVal args As String)
            Me.command = command
            Me.args = args
        End Sub
    End Class

    Public Delegate Sub _IShockwaveFlashEvents_FSCommandEventHandler(ByVal sender As Object, ByVal e As _IShockwaveFlashEvents_FSCommandEvent)

    Public Class AxShockwaveFlash
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event FSCommand As _IShockwaveFlashEvents_FSCommandEventHandler

        Private ReadOnly variables As New SortedDictionary(Of String, String)
        Private ReadOnly buttons As String() = {"flashAuto", "flashOff", "flashTest", "flashLoadTest"}

        ''' <summary>
        ''' Assigning Movie has no effect in this stub, whereas the Flash control loads and plays
        ''' the movie it names.
        ''' </summary>
        Public Property Movie As String
        ''' <summary>
        ''' OcxState is only stored here, whereas an ActiveX host restores the control's saved state
        ''' from it.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Public Sub New()
            For i As Integer = 0 To buttons.Length - 1
                Dim btn As New Button With {.Name = buttons(i), .Text = buttons(i).Substring(5), .Tag = buttons(i), .Width = 48, .Height = 20, .Left = i * 50}
                AddHandler btn.Click, Sub(s, e) RaiseEvent FSCommand(Me, New _IShockwaveFlashEvents_FSCommandEvent(CStr(CType(s, Button).Tag), ""))
                Controls.Add(btn)
            Next
        End Sub

        Public Sub SetVariable(ByVal name As String, ByVal value As String)
            variables(name) = value
            Invalidate()
        End Sub

        Public Function GetVariable(ByVal name As String) As String
            Dim value As String = Nothing
            variables.TryGetValue(name, value)
            Return value
        End Function

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            For Each btn As Control In Controls
                btn.Top = Height - btn.Height
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim lines As New List(Of String)
            For Each pair In variables
                lines.Add(pair.Key & "=" & pair.Value)
            Next
            e.Graphics.DrawString(String.Join("  ", lines.ToArray()), Font, Brushes.Black, New RectangleF(0, 0, Width, Height - 20))
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
