''' <summary>
''' Adds lines to a list box and keeps its horizontal scroll range wide enough for the longest one.
''' </summary>
Public Class CLBHScroll
    Private list As ListBox

    Public Sub Init(ByVal listBox As ListBox)
        list = listBox
        list.HorizontalScrollbar = True
    End Sub

    Public Sub AddItem(ByVal text As String)
        Dim width As Integer = TextRenderer.MeasureText(text, list.Font).Width

        list.Items.Add(text)
        If width > list.HorizontalExtent Then list.HorizontalExtent = width
    End Sub
End Class
