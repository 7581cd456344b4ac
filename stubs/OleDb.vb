' Stand-in for System.Data.OleDb with the Microsoft ACE OLE DB provider behind it, compiled as
' source into the projects that use it (AutoBackup and the add-in). The ACE provider is a
' Windows component that does not exist here, and Mono's System.Data.OleDb throws
' NotImplementedException on every call, even from OleDbConnection's finalizer, which ends the
' process. This one reads and writes the .xlsx workbook named by the connection string's
' Data Source through ClosedXML, for the few statements the projects send:
'   Create table T(col type, ...)                 adds sheet T with a header row of the names
'   INSERT INTO T(cols) values (@p, ...)          appends a row, values from the parameters by position
'   select * from [T] / [T$]                      through OleDbDataAdapter.Fill, all values as text
' and GetOleDbSchemaTable(OleDbSchemaGuid.Tables) lists the sheets as "T$", as ACE does.
' The workbook is saved when the connection is closed or disposed.
' Declared Friend in Global.System.Data.OleDb: a type in the project's own source wins over the
' framework's, and Friend keeps the add-in's copy out of AutoBackup, which has its own.

Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Global.System.Data.OleDb

    Friend Enum OleDbType
        VarChar = 200
    End Enum

    Friend NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = Guid.NewGuid()
    End Class

    Friend Class OleDbConnection
        Implements IDisposable

        Private ReadOnly _path As String
        Private _book As XLWorkbook
        Private _dirty As Boolean
        Friend ReadOnly HasHeaderRow As Boolean = True

        Public Sub New(connectionString As String)
            Dim builder As New Common.DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            Dim value As Object = Nothing
            If builder.TryGetValue("Data Source", value) Then _path = CStr(value)
            If _path IsNot Nothing AndAlso Path.DirectorySeparatorChar <> "\"c Then _path = _path.Replace("\"c, "/"c)
            If builder.TryGetValue("Extended Properties", value) Then
                HasHeaderRow = Not Regex.IsMatch(CStr(value), "HDR\s*=\s*No", RegexOptions.IgnoreCase)
            End If
        End Sub

        ''' <summary>Nothing is read or created until a statement needs the workbook.</summary>
        Public Sub Open()
        End Sub

        ''' <summary>Saves the workbook if a statement changed it.</summary>
        Public Sub Close()
            If _book Is Nothing Then Return
            If _dirty Then
                If File.Exists(_path) Then _book.Save() Else _book.SaveAs(_path)
            End If
            _book.Dispose()
            _book = Nothing
            _dirty = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>The workbook, read from the file, or a new empty one when the file does not exist yet.</summary>
        Friend Function Workbook(Optional mustExist As Boolean = False) As XLWorkbook
            If _book Is Nothing Then
                If File.Exists(_path) Then
                    _book = New XLWorkbook(_path)
                ElseIf mustExist Then
                    Throw New FileNotFoundException("The workbook does not exist.", _path)
                Else
                    _book = New XLWorkbook()
                End If
            End If
            Return _book
        End Function

        Friend Sub MarkChanged()
            _dirty = True
        End Sub

        Friend Function Sheet(name As String) As IXLWorksheet
            Dim found As IXLWorksheet = Nothing
            If Not Workbook(True).Worksheets.TryGetWorksheet(name, found) Then
                Throw New InvalidOperationException("The table '" & name & "' does not exist.")
            End If
            Return found
        End Function

        ''' <summary>One row per sheet, its name with "$" added (in quotes when it has a space), in TABLE_NAME.</summary>
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            Dim table As New DataTable("Tables")
            For Each column As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                table.Columns.Add(column, GetType(String))
            Next
            If _book Is Nothing AndAlso Not File.Exists(_path) Then Return table
            For Each name As String In Workbook().Worksheets.Select(Function(w) w.Name).OrderBy(Function(n) n, StringComparer.OrdinalIgnoreCase)
                Dim listed As String = name & "$"
                If name.Contains(" ") Then listed = "'" & listed & "'"
                table.Rows.Add(DBNull.Value, DBNull.Value, listed, "TABLE")
            Next
            Return table
        End Function
    End Class

    Friend Class OleDbParameter
        Public Property ParameterName As String
        Public Property OleDbType As OleDbType
        Public Property Value As Object

        Public Sub New(name As String, dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub
    End Class

    Friend Class OleDbParameterCollection
        Private ReadOnly _items As New List(Of OleDbParameter)

        Public Function Add(value As OleDbParameter) As OleDbParameter
            _items.Add(value)
            Return value
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(parameterName As String) As OleDbParameter
            Get
                Dim found As OleDbParameter = _items.Find(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
                If found Is Nothing Then Throw New IndexOutOfRangeException("No parameter named " & parameterName & ".")
                Return found
            End Get
        End Property
    End Class

    Friend Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New(cmdText As String, conn As OleDbConnection)
            CommandText = cmdText
            Connection = conn
        End Sub

        Private Shared ReadOnly CreateTable As New Regex("^\s*create\s+table\s+\[?([^\s(\]]+)\]?\s*\((.*)\)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly InsertInto As New Regex("^\s*insert\s+into\s+\[?([^\s(\]]+?)\$?\]?\s*\((.*?)\)\s*values\s*\((.*)\)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ''' <summary>Runs CREATE TABLE (returns 0) or INSERT INTO (returns 1); other statements are not supported.</summary>
        Public Function ExecuteNonQuery() As Integer
            Dim m As Match = CreateTable.Match(CommandText)
            If m.Success Then
                Dim book As XLWorkbook = Connection.Workbook()
                If book.Worksheets.Contains(m.Groups(1).Value) Then Throw New InvalidOperationException("Table '" & m.Groups(1).Value & "' already exists.")
                Dim sheet As IXLWorksheet = book.Worksheets.Add(m.Groups(1).Value)
                Dim names As String() = SplitList(m.Groups(2).Value)
                For n As Integer = 0 To names.Length - 1
                    sheet.Cell(1, n + 1).Value = Regex.Match(names(n), "^(\[[^\]]+\]|\S+)").Value.Trim("["c, "]"c)
                Next
                Connection.MarkChanged()
                Return 0
            End If
            m = InsertInto.Match(CommandText)
            If Not m.Success Then Throw New NotSupportedException("The stand-in OLE DB provider does not run: " & CommandText)
            Dim target As IXLWorksheet = Connection.Sheet(m.Groups(1).Value)
            Dim columns As String() = SplitList(m.Groups(2).Value)
            Dim values As String() = SplitList(m.Groups(3).Value)
            If columns.Length <> values.Length Then Throw New InvalidOperationException("The INSERT names " & columns.Length & " columns but gives " & values.Length & " values.")
            Dim header As IXLRow = target.Row(1)
            Dim lastColumn As Integer = If(target.LastColumnUsed() Is Nothing, 0, target.LastColumnUsed().ColumnNumber())
            Dim rowNumber As Integer = If(target.LastRowUsed() Is Nothing, 1, target.LastRowUsed().RowNumber() + 1)
            Dim nextParameter As Integer = 0
            For n As Integer = 0 To columns.Length - 1
                Dim column As Integer = n + 1
                If Connection.HasHeaderRow Then
                    Dim name As String = columns(n).Trim("["c, "]"c)
                    column = Enumerable.Range(1, lastColumn).FirstOrDefault(Function(c) String.Equals(header.Cell(c).GetString(), name, StringComparison.OrdinalIgnoreCase))
                    If column = 0 Then Throw New InvalidOperationException("The table has no column '" & name & "'.")
                End If
                Dim value As Object
                If values(n).StartsWith("@") OrElse values(n) = "?" Then
                    If nextParameter >= Parameters.Count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
                    value = Parameters(nextParameter).Value
                    nextParameter += 1
                Else
                    value = values(n).Trim("'"c).Replace("''", "'")
                End If
                If value Is Nothing OrElse TypeOf value Is DBNull Then Continue For
                If TypeOf value Is [Enum] Then value = Convert.ToInt64(value)
                target.Cell(rowNumber, column).Value = Convert.ToString(value, CultureInfo.CurrentCulture)
            Next
            Connection.MarkChanged()
            Return 1
        End Function

        ''' <summary>Splits a comma list, leaving commas inside parentheses or quotes alone.</summary>
        Private Shared Function SplitList(text As String) As String()
            Return Regex.Split(text, ",(?=(?:[^']*'[^']*')*[^']*$)(?![^(]*\))").Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToArray()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly _sql As String
        Private ReadOnly _connection As OleDbConnection

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            _sql = selectCommandText
            _connection = selectConnection
        End Sub

        ''' <summary>All the sheet's used cells as text (empty cells DBNull); with HDR=Yes the first row names the columns.</summary>
        Public Function Fill(dataTable As DataTable) As Integer
            Dim m As Match = Regex.Match(_sql, "^\s*select\s+\*\s+from\s+(?:\[([^\]]+)\]|(\S+))\s*;?\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New NotSupportedException("The stand-in OLE DB provider does not run: " & _sql)
            Dim name As String = (m.Groups(1).Value & m.Groups(2).Value).Trim("'"c)
            If name.EndsWith("$") Then name = name.Substring(0, name.Length - 1)
            Dim sheet As IXLWorksheet = _connection.Sheet(name)
            Dim lastRow As Integer = If(sheet.LastRowUsed() Is Nothing, 0, sheet.LastRowUsed().RowNumber())
            Dim lastColumn As Integer = If(sheet.LastColumnUsed() Is Nothing, 0, sheet.LastColumnUsed().ColumnNumber())
            Dim firstDataRow As Integer = If(_connection.HasHeaderRow, 2, 1)
            Dim columns As New List(Of DataColumn)
            For c As Integer = 1 To lastColumn
                Dim columnName As String = If(_connection.HasHeaderRow, sheet.Cell(1, c).GetFormattedString(), "")
                If columnName = "" OrElse columns.Exists(Function(x) String.Equals(x.ColumnName, columnName, StringComparison.OrdinalIgnoreCase)) Then columnName = "F" & c
                If Not dataTable.Columns.Contains(columnName) Then dataTable.Columns.Add(columnName, GetType(String))
                columns.Add(dataTable.Columns(columnName))
            Next
            For r As Integer = firstDataRow To lastRow
                Dim row As DataRow = dataTable.NewRow()
                For c As Integer = 1 To lastColumn
                    Dim cell As IXLCell = sheet.Cell(r, c)
                    row(columns(c - 1)) = If(cell.IsEmpty(), CObj(DBNull.Value), cell.GetFormattedString())
                Next
                dataTable.Rows.Add(row)
            Next
            Return Math.Max(0, lastRow - firstDataRow + 1)
        End Function

        Public Function Fill(dataSet As DataSet) As Integer
            If Not dataSet.Tables.Contains("Table") Then dataSet.Tables.Add("Table")
            Return Fill(dataSet.Tables("Table"))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
