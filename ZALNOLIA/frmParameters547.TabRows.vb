Partial Public Class frmParameters547
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the screen values into the buffer as Save does, and marks the result for writing
    ''' to the device; the main window then runs saveToDevice once this window has closed.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' The two file flags are cleared along with setting the device flag, so the device write
        ' is the only save request left set when this window closes.
        Try
            restoreParameters()
            saveParametersToDevice = True
            saveParametersToFile = False
            saveAsParametersToFile = False
            Me.Close()
        Catch ex As Exception
            ' If restoreParameters throws, none of the three flags has been changed by this
            ' handler, so they keep their earlier values; the window still closes once the message
            ' is dismissed.
            MsgBox(LocRM.GetString("paramWriteFailFile"))
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens a .prm file into the buffers, as the Open menu does (main window's Open button).
    ''' </summary>
    Friend Sub openParameterFile()
        ' Calls the Open menu's handler directly with an empty EventArgs, so any change to that
        ' handler also changes this entry point.
        MenuItem3_Click(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Each create wrapper looks up TabControl1's page at tabIndex and passes the other arguments
    ''' unchanged to its matching add row helper; tabIndex must be a valid page index, or the
    ''' TabPages indexer throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub createTabControl(ByVal prefix As String, ByVal label As String, ByVal type As String, ByVal tabIndex As Integer, ByVal left As Integer, ByVal row As Integer, ByVal value As Object, ByVal width As Integer, ByVal maxLength As Integer)
        addParameterRow(TabControl1.TabPages(tabIndex), prefix, label, type, left, row, value, width, maxLength)
    End Sub

    Private Sub createTabControlSensor(ByVal prefix As String, ByVal label As String, ByVal header As String, ByVal type As String, ByVal unit As String, ByVal tabIndex As Integer, ByVal left As Integer, ByVal row As Integer, ByVal value As Object, ByVal extra As String)
        addSensorRow(TabControl1.TabPages(tabIndex), prefix, label, header, type, unit, left, row, value, extra)
    End Sub

    Private Sub createTabControlWorkout(ByVal prefix As String, ByVal label As String, ByVal tabIndex As Integer, ByVal left As Integer, ByVal row As Integer, ByVal value As Object, ByVal day As Integer)
        addWorkoutRow(TabControl1.TabPages(tabIndex), prefix, label, left, row, value, day)
    End Sub

    Private Sub createTabControlInDef(ByVal prefix As String, ByVal label As String, ByVal tabIndex As Integer, ByVal left As Integer, ByVal row As Integer, ByVal value As Object, ByVal description As String)
        addInDefRow(TabControl1.TabPages(tabIndex), prefix, label, left, row, value, description)
    End Sub

    Private Sub createTabControlRelDef(ByVal name As String, ByVal label As String, ByVal tabIndex As Integer, ByVal left As Integer, ByVal row As Integer, ByVal value As Object)
        addRelDefRow(TabControl1.TabPages(tabIndex), name, label, left, row, value)
    End Sub

    ''' <summary>
    ''' Unlike the other wrappers, this one takes tabIndex first and row before left, and it passes
    ''' them to addCounterRow in that same order.
    ''' </summary>
    Private Sub createTabControlCounters(ByVal tabIndex As Integer, ByVal name As String, ByVal label As String, ByVal value As String, ByVal row As Integer, ByVal left As Integer, ByVal unit As String)
        addCounterRow(TabControl1.TabPages(tabIndex), name, label, value, row, left, unit)
    End Sub

End Class
