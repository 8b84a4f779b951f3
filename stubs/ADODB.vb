' Stand-in for ADO (ADODB) over the text driver: a Connection whose Dbq names a folder of delimited
' text files, described by the folder's schema.ini, and a Command that runs a plain
' SELECT cols FROM file [WHERE a = 'x' AND LEFT(b,n) = 'y'] [ORDER BY c [ASC|DESC]] on them.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace ADODB

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Class Connection
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property Folder As String

        Public Sub Open(ByVal ConnectionString As String)
            Dim m As Match = Regex.Match(ConnectionString, "Driver=\{Microsoft Text Driver[^}]*\};.*?Dbq=([^;]*)", RegexOptions.IgnoreCase)
            ' Any connection string that does not name the text driver throws here, whereas ADO
            ' opens whatever provider or ODBC driver the string names.
            If Not m.Success Then Throw New NotSupportedException("Only the text driver is available: " & ConnectionString)
            Folder = m.Groups(1).Value.Trim()
            If Not Directory.Exists(Folder) Then Throw New DirectoryNotFoundException(Folder)
        End Sub

        Public Sub Close()
            Folder = Nothing
        End Sub
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText

        Private Shared ReadOnly selectPattern As New Regex(
            "^\s*SELECT\s+(?<cols>.+?)\s+FROM\s+(?<table>\S+)(\s+WHERE\s+(?<where>.+?))?(\s+ORDER\s+BY\s+(?<order>\w+)(\s+(?<dir>ASC|DESC))?)?\s*$",
            RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly conditionPattern As New Regex(
            "^\s*(LEFT\(\s*(?<lcol>\w+)\s*,\s*(?<len>\d+)\s*\)|(?<col>\w+))\s*=\s*'(?<val>(?:[^']|'')*)'\s*$", RegexOptions.IgnoreCase)

        Public Function Execute() As Recordset
            If ActiveConnection Is Nothing OrElse ActiveConnection.Folder Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
            Dim m As Match = selectPattern.Match(CommandText)
            ' Only a single-table SELECT is run here: equality and LEFT conditions joined by AND,
            ' with one ORDER BY column. Anything else throws NotSupportedException, whereas ADO
            ' hands any statement to the driver.
            If Not m.Success Then Throw New NotSupportedException("Statement not supported: " & CommandText)
            Dim table As New TextTable(ActiveConnection.Folder, m.Groups("table").Value)

            Dim rows As IEnumerable(Of String()) = table.Rows
            If m.Groups("where").Success Then
                For Each part As String In Regex.Split(m.Groups("where").Value, "\s+AND\s+(?=(?:[^']*'[^']*')*[^']*$)", RegexOptions.IgnoreCase)
                    Dim c As Match = conditionPattern.Match(part)
                    If Not c.Success Then Throw New NotSupportedException("Condition not supported: " & part)
                    Dim wanted As String = c.Groups("val").Value.Replace("''", "'")
                    If c.Groups("lcol").Success Then
                        Dim index As Integer = table.ColumnIndex(c.Groups("lcol").Value)
                        Dim length As Integer = CInt(c.Groups("len").Value)
                        rows = rows.Where(Function(r) Left(r(index), length) = wanted).ToList()
                    Else
                        Dim index As Integer = table.ColumnIndex(c.Groups("col").Value)
                        rows = rows.Where(Function(r) r(index) = wanted).ToList()
                    End If
                Next
            End If
            If m.Groups("order").Success Then
                Dim index As Integer = table.ColumnIndex(m.Groups("order").Value)
                If m.Groups("dir").Value.ToUpperInvariant() = "DESC" Then
                    rows = rows.OrderByDescending(Function(r) r(index), StringComparer.Ordinal).ToList()
                Else
                    rows = rows.OrderBy(Function(r) r(index), StringComparer.Ordinal).ToList()
                End If
            End If

            Dim names As String()
            If m.Groups("cols").Value.Trim() = "*" Then
                names = table.Columns
            Else
                names = m.Groups("cols").Value.Split(","c).Select(Function(s) s.Trim()).ToArray()
            End If
            Dim indexes As Integer() = names.Select(Function(n) table.ColumnIndex(n)).ToArray()
            Return New Recordset(names, rows.Select(Function(r) indexes.Select(Function(i) r(i)).ToArray()).ToList())
        End Function
    End Class

    ''' <summary>A delimited text file read as schema.ini in its folder describes it.</summary>
    Friend Class TextTable
        Public Columns As String()
        Public Rows As New List(Of String())

        Public Sub New(ByVal folder As String, ByVal fileName As String)
            Dim delimiter As String = ","
            Dim header As Boolean = True
            Dim schema As String = Path.Combine(folder, "schema.ini")
            If File.Exists(schema) Then
                Dim inSection As Boolean = False
                For Each line As String In File.ReadAllLines(schema)
                    Dim t As String = line.Trim()
                    If t.StartsWith("[") Then
                        inSection = String.Equals(t.Trim("["c, "]"c), fileName, StringComparison.OrdinalIgnoreCase)
                    ElseIf inSection Then
                        Dim f As Match = Regex.Match(t, "^Format\s*=\s*(Delimited\((?<d>.)\)|(?<kind>\w+))", RegexOptions.IgnoreCase)
                        If f.Success Then
                            If f.Groups("d").Success Then
                                delimiter = f.Groups("d").Value
                            ElseIf f.Groups("kind").Value.ToUpperInvariant() = "TABDELIMITED" Then
                                delimiter = vbTab
                            End If
                        End If
                        Dim h As Match = Regex.Match(t, "^ColNameHeader\s*=\s*(\w+)", RegexOptions.IgnoreCase)
                        If h.Success Then header = h.Groups(1).Value.ToUpperInvariant() = "TRUE"
                    End If
                Next
            End If
            Dim lines As String() = File.ReadAllLines(Path.Combine(folder, fileName)).Where(Function(l) l.Trim() <> "").ToArray()
            Dim first As Integer = 0
            If header AndAlso lines.Length > 0 Then
                Columns = lines(0).Split({delimiter}, StringSplitOptions.None).Select(Function(s) s.Trim()).ToArray()
                first = 1
            Else
                Dim width As Integer = If(lines.Length > 0, lines(0).Split({delimiter}, StringSplitOptions.None).Length, 0)
                Columns = Enumerable.Range(1, width).Select(Function(i) "F" & i).ToArray()
            End If
            For i As Integer = first To lines.Length - 1
                ' Cells are split at every delimiter with no handling of quoted text, unlike the
                ' text driver, which keeps a delimiter inside the text qualifier (a double quote
                ' by default) as part of the value.
                Dim cells As String() = lines(i).Split({delimiter}, StringSplitOptions.None)
                ReDim Preserve cells(Columns.Length - 1)
                Rows.Add(cells.Select(Function(s) If(s, "").Trim()).ToArray())
            Next
        End Sub

        Public Function ColumnIndex(ByVal name As String) As Integer
            For i As Integer = 0 To Columns.Length - 1
                If String.Equals(Columns(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New ArgumentException("No column " & name)
        End Function
    End Class

    Public Class Field
        Public ReadOnly Property Name As String
        Private ReadOnly owner As Recordset
        Private ReadOnly index As Integer

        Friend Sub New(ByVal owner As Recordset, ByVal name As String, ByVal index As Integer)
            Me.owner = owner
            Me.Name = name
            Me.index = index
        End Sub

        ''' <summary>
        ''' Value has no setter in this stub, whereas in ADO a field's Value can also be written.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                ' Values here are always trimmed strings, whereas ADO gives values typed by the
                ' column's type, so a numeric column yields a number there and a string here.
                Return owner.CurrentRow(index)
            End Get
        End Property
    End Class

    Public Class Fields
        Private ReadOnly owner As Recordset

        Friend Sub New(ByVal owner As Recordset)
            Me.owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                If TypeOf index Is String Then
                    Dim i As Integer = Array.FindIndex(owner.Names, Function(n) String.Equals(n, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If i < 0 Then Throw New ArgumentException("Item cannot be found in the collection: " & CStr(index))
                    Return New Field(owner, owner.Names(i), i)
                End If
                Return New Field(owner, owner.Names(CInt(index)), CInt(index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return owner.Names.Length
            End Get
        End Property
    End Class

    Public Class Recordset
        Friend Names As String()
        Private ReadOnly data As List(Of String())
        Private position As Integer

        Public Property ActiveConnection As Object

        Public Sub New()
            Me.New(New String() {}, New List(Of String()))
        End Sub

        Friend Sub New(ByVal names As String(), ByVal rows As List(Of String()))
            Me.Names = names
            data = rows
        End Sub

        Friend ReadOnly Property CurrentRow As String()
            Get
                If EOF OrElse BOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Return data(position)
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ' This is always the number of rows, whereas ADO returns -1 for the forward-only
                ' recordset that Command.Execute gives.
                Return data.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return position >= data.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return position < 0 OrElse data.Count = 0
            End Get
        End Property

        Public Sub MoveFirst()
            If data.Count = 0 Then Throw New InvalidOperationException("The recordset is empty.")
            position = 0
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("EOF is True.")
            position += 1
        End Sub

        Public Sub Move(ByVal NumRecords As Integer)
            position = Math.Max(-1, Math.Min(data.Count, position + NumRecords))
        End Sub

        Public Sub Close()
            data.Clear()
        End Sub
    End Class
End Namespace
