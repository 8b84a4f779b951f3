' Hosts a Shockwave Flash player that fills the whole control, passing values into the movie and
' commands out of it. Construction, every resize and every paint call drawGauge, which stretches
' the player to the control's size. Callers load a movie with CreateMovie, then set named movie
' variables through setVar, setLanguage or setVisibility. FSCommand events from the movie are
' re-raised as this control's own FSCommand event.
Option Strict Off

Imports System.Windows.Forms
<System.Runtime.InteropServices.ProgId("ctlGauge_NET.ctlGauge")> Public Class ctl705Status
	Inherits System.Windows.Forms.UserControl

    Public Event FSCommand(ByVal flashCommand As Object, ByVal flashArgs As Object)

    Public Sub New()
        InitializeComponent()
        UserControl_Initialize()
    End Sub

	Public Sub CreateMovie(ByVal filename As String)
		ShockwaveFlash1.Movie = filename
	End Sub

    Private Sub UserControl_Initialize()
        ''  Initialize properties for the control.
        drawGauge()
    End Sub

    ''' <summary>
    ''' Paint reuses the resize handler, so each repaint also resets the player's bounds.
    ''' </summary>
    Private Sub ctl705Status_Paint(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ''  Raised when the user control needs to be (re-)drawn.
        ctl705Status_Resize(Me, New System.EventArgs())
    End Sub

    Private Sub ctl705Status_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ''  User resized the control, so re-draw.
        drawGauge()
    End Sub

    Private Sub drawGauge()
        With ShockwaveFlash1
            .Left = 0
            .Top = 0
            .Width = Me.Width
            .Height = Me.Height
            ' SendToBack puts the player behind any other child controls.
            .SendToBack()
        End With
    End Sub
    ''' <summary>
    ''' Sets these four movie variables to "0".
    ''' </summary>
    Private Sub clearLowerLeds()
        ''  No need to iterate through all Leds.
        ''  Just set those that we know are on the bottom row:
        ShockwaveFlash1.SetVariable("led_load_test", "0")
        ShockwaveFlash1.SetVariable("led_test", "0")
        ShockwaveFlash1.SetVariable("led_off", "0")
        ShockwaveFlash1.SetVariable("led_auto", "0")
    End Sub

    Public Sub setLanguage(ByRef language As String)
        ShockwaveFlash1.SetVariable("language", language)
    End Sub

    Public Sub setVisibility(ByRef visibility As Boolean)
        ShockwaveFlash1.Visible = visibility
    End Sub

    Public Sub setVar(ByRef variable As String, ByRef value As String, ByRef side As Short)

        ' For side 0 the lower LEDs are cleared first, so the new value is applied after that
        ' reset and survives it even if it names one of them.
        If side = 0 Then
            clearLowerLeds()
            ShockwaveFlash1.SetVariable(variable, value)
        Else
            ShockwaveFlash1.SetVariable(variable, value)
        End If
    End Sub
    Public Sub ShockwaveFlash1_FSCommand(ByVal sender As Object, ByVal e As AxShockwaveFlashObjects._IShockwaveFlashEvents_FSCommandEvent) Handles ShockwaveFlash1.FSCommand
        Flash_Degerleri(e.command, e.args)
    End Sub
    ''' <summary>
    ''' The parameters have no declared type, so with Option Strict Off they are Object and are
    ''' passed on unchanged.
    ''' </summary>
    Public Sub Flash_Degerleri(ByVal flashCommand, ByVal flashArgs)

        RaiseEvent FSCommand(flashCommand, flashArgs)
    End Sub


End Class
