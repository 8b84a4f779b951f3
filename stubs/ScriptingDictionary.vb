' Stand-in for the COM scripting runtime's Dictionary (Scripting.Dictionary / DictionaryClass):
' a keyed collection of items, keys compared as the scripting runtime's binary compare does.
Namespace Scripting

    Public Interface Dictionary
        Default Property Item(ByVal Key As Object) As Object
        ReadOnly Property Count As Integer
        Sub Add(ByRef Key As Object, ByRef Item As Object)
        Function Exists(ByRef Key As Object) As Boolean
        Function Keys() As Object
        Function Items() As Object
        Sub Remove(ByRef Key As Object)
        Sub RemoveAll()
    End Interface

    Public Class DictionaryClass
        Implements Dictionary

        Private ReadOnly store As New Specialized.OrderedDictionary

        ''' <summary>Reading a missing key adds it with an empty item, as the scripting runtime does.</summary>
        Default Public Property Item(ByVal Key As Object) As Object Implements Dictionary.Item
            Get
                If Not store.Contains(Key) Then store.Add(Key, Nothing)
                Return store(Key)
            End Get
            Set(ByVal value As Object)
                store(Key) = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer Implements Dictionary.Count
            Get
                Return store.Count
            End Get
        End Property

        Public Sub Add(ByRef Key As Object, ByRef Item As Object) Implements Dictionary.Add
            ' A repeated key raises ArgumentException in this stub, and so does a missing key in
            ' Remove; the scripting runtime's Dictionary, called through COM interop, surfaces
            ' both errors as COMException instead.
            If store.Contains(Key) Then Throw New ArgumentException("This key is already associated with an element of this collection")
            store.Add(Key, Item)
        End Sub

        Public Function Exists(ByRef Key As Object) As Boolean Implements Dictionary.Exists
            Return store.Contains(Key)
        End Function

        Public Function Keys() As Object Implements Dictionary.Keys
            Dim result(store.Count - 1) As Object
            store.Keys.CopyTo(result, 0)
            Return result
        End Function

        Public Function Items() As Object Implements Dictionary.Items
            Dim result(store.Count - 1) As Object
            store.Values.CopyTo(result, 0)
            Return result
        End Function

        Public Sub Remove(ByRef Key As Object) Implements Dictionary.Remove
            If Not store.Contains(Key) Then Throw New ArgumentException("Element not found")
            store.Remove(Key)
        End Sub

        Public Sub RemoveAll() Implements Dictionary.RemoveAll
            store.Clear()
        End Sub
    End Class
End Namespace
