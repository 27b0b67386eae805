''' <summary>
''' Stand-in for ADO's Recordset (ADODB.Recordset) reading and appending text files as the
''' Microsoft Text Driver does: the connection's DefaultDir names the folder, FROM names the file,
''' whose first line names its columns; fields are separated by commas and may be in double quotes;
''' the text is Shift_JIS. The SELECT list picks the fields and WHERE column='value' the rows.
''' </summary>
<ComVisible(True), ProgId("ADODB.Recordset")>
Public Class Recordset

    Private Shared ReadOnly ShiftJis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)

    Private file As String
    Private columns As String()
    Private selected As String()
    Private rows As New List(Of String())
    Private position As Integer

    Public Property LockType As Integer

    Public Sub Open(ByVal source As Object, ByVal connection As Object)
        Dim query As Match = Regex.Match(CStr(source), "^\s*SELECT\s+(.+?)\s+FROM\s+(\S+)(?:\s+WHERE\s+(\S+?)\s*=\s*'((?:[^']|'')*)')?\s*$", RegexOptions.IgnoreCase)
        Dim folder As String = Regex.Match(CStr(connection), "DefaultDir=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
        file = Path.Combine(folder.Replace("\"c, Path.DirectorySeparatorChar), query.Groups(2).Value)
        selected = Array.ConvertAll(query.Groups(1).Value.Split(","c), Function(name) name.Trim())
        Dim lines As String() = System.IO.File.ReadAllLines(file, ShiftJis)
        columns = SplitFields(lines(0))
        Dim where As Integer = ColumnOf(query.Groups(3).Value)
        Dim value As String = query.Groups(4).Value.Replace("''", "'")
        For Each line As String In lines.Skip(1)
            Dim row As String() = SplitFields(line)
            If line <> "" AndAlso (Not query.Groups(3).Success OrElse row(where) = value) Then rows.Add(row)
        Next
        position = 0
    End Sub

    Public ReadOnly Property EOF As Boolean
        Get
            Return position >= rows.Count
        End Get
    End Property

    ''' <summary>
    ''' A field of the current record, by its place in the SELECT list or by its name.
    ''' </summary>
    Public ReadOnly Property Fields(ByVal index As Object) As Field
        Get
            Dim name As String = If(TypeOf index Is String, CStr(index), selected(CInt(index)))
            Return New Field(rows(position), ColumnOf(name))
        End Get
    End Property

    Public Sub AddNew()
        rows.Add(Enumerable.Repeat("", columns.Length).ToArray())
        position = rows.Count - 1
    End Sub

    ''' <summary>
    ''' Appends the new record as one line, every field in double quotes, in the file's column order.
    ''' </summary>
    Public Sub Update()
        Dim quoted As IEnumerable(Of String) = rows(position).Select(Function(value) """" & value & """")
        System.IO.File.AppendAllText(file, String.Join(",", quoted) & Environment.NewLine, ShiftJis)
    End Sub

    Public Sub Close()
        rows.Clear()
    End Sub

    Private Function ColumnOf(ByVal name As String) As Integer
        Return Array.FindIndex(columns, Function(column) String.Equals(column, name, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function SplitFields(ByVal line As String) As String()
        Return Regex.Matches(line, "(?<=^|,)(?:""((?:[^""]|"""")*)""|[^,]*)").Cast(Of Match)().
            Select(Function(m) If(m.Groups(1).Success, m.Groups(1).Value.Replace("""""", """"), m.Value)).ToArray()
    End Function

End Class

''' <summary>
''' One field of a record: read, and written on a new record.
''' </summary>
Public Class Field

    Private ReadOnly row As String()
    Private ReadOnly column As Integer

    Friend Sub New(ByVal row As String(), ByVal column As Integer)
        Me.row = row
        Me.column = column
    End Sub

    Public Property Value As Object
        Get
            Return row(column)
        End Get
        Set(ByVal value As Object)
            row(column) = CStr(value)
        End Set
    End Property

End Class
