''' <summary>
''' A combo box item: the text shown (Name) and the value it stands for (ItemData).
''' </summary>
Public Class Mylist
    Public Name As String
    Public ItemData As String

    Public Sub New(ByVal name As String, ByVal itemData As String)
        Me.Name = name
        Me.ItemData = itemData
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
