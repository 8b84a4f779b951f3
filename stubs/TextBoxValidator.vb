' Stand-in for the TextBoxValidate library: a TextBox that checks its text against a regular
' expression and shows the error colours while the text fails.
Namespace TextBoxValidate

    Public Class TextBoxValidator
        Inherits TextBox

        Private normalBack As Color = SystemColors.Window
        Private normalFore As Color = SystemColors.WindowText

        Public Property Required As Boolean
        Public Property Validation As String = ""
        Public Property ErrorBackColor As Color = Color.Red
        Public Property ErrorForeColor As Color = Color.White

        Public ReadOnly Property IsValid As Boolean
            Get
                If Text = "" Then Return Not Required
                Return Validation = "" OrElse System.Text.RegularExpressions.Regex.IsMatch(Text, Validation)
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If IsValid Then
                MyBase.BackColor = normalBack
                MyBase.ForeColor = normalFore
            Else
                MyBase.BackColor = ErrorBackColor
                MyBase.ForeColor = ErrorForeColor
            End If
        End Sub
    End Class
End Namespace
