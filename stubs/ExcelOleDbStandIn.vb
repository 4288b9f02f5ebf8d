' STAND-IN for the Jet/ACE OLE DB provider that reads Excel workbooks (Windows only; Mono's OleDb is
' not implemented). Only what the Excel import calls: OleDbConnection and OleDbDataAdapter over a
' workbook named by "Data Source", with the first row as the column names (HDR=YES). The reading
' is the ExcelDataReader package's. Compiled into the program, not into ApproveForm.Stubs: a type
' in the program's own source is taken before the same name in System.Data.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Private ReadOnly _connectionString As String
        Private ReadOnly _sheets As New List(Of String)

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        ''' <summary>
        ''' Reads the workbook's sheet names; the file is not held open.
        ''' </summary>
        Public Sub Open()
            _sheets.Clear()
            Using reader As IExcelDataReader = OpenWorkbook(_connectionString)
                Do
                    _sheets.Add(reader.Name)
                Loop While reader.NextResult
            End Using
        End Sub

        ''' <summary>
        ''' "Tables": one row a sheet, its TABLE_NAME as the provider names a sheet ("Sheet1$").
        ''' </summary>
        Public Function GetSchema(ByVal collectionName As String) As DataTable
            Dim t As New DataTable(collectionName)
            t.Columns.Add("TABLE_NAME")
            For Each s As String In _sheets
                t.Rows.Add(s & "$")
            Next
            Return t
        End Function

        Public Sub Close()
        End Sub

        Friend Shared Function OpenWorkbook(ByVal connectionString As String) As IExcelDataReader
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim stream As Stream = File.OpenRead(CStr(b("Data Source")))
            Try
                Return ExcelReaderFactory.CreateReader(stream)
            Catch
                stream.Dispose()
                Throw
            End Try
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly _select As String
        Private ReadOnly _connectionString As String

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            _select = selectCommandText
            _connectionString = selectConnectionString
        End Sub

        ''' <summary>
        ''' "select a, b from [Sheet$]": the named columns of that sheet, in the select's order, one
        ''' row for each row under the header. A column that the header lacks throws.
        ''' </summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim m As Match = Regex.Match(_select, "^\s*select\s+(.+?)\s+from\s+\[(.+)\]\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New InvalidOperationException("Syntax error in query: " & _select)
            Dim names As String() = m.Groups(1).Value.Split(","c).Select(Function(c) c.Trim.Trim("["c, "]"c)).ToArray
            Dim sheet As String = m.Groups(2).Value.TrimEnd("$"c)
            Using reader As IExcelDataReader = OleDbConnection.OpenWorkbook(_connectionString)
                While reader.Name <> sheet
                    If Not reader.NextResult Then Throw New InvalidOperationException("Sheet not found: " & sheet)
                End While
                If Not reader.Read Then Throw New InvalidOperationException("The sheet is empty: " & sheet)
                Dim header As New List(Of String)
                For i As Integer = 0 To reader.FieldCount - 1
                    header.Add(Convert.ToString(reader.GetValue(i)).Trim.ToLowerInvariant)
                Next
                Dim index(names.Length - 1) As Integer
                For i As Integer = 0 To names.Length - 1
                    index(i) = header.IndexOf(names(i).ToLowerInvariant)
                    If index(i) < 0 Then Throw New InvalidOperationException("No column " & names(i) & " in " & sheet)
                    dataTable.Columns.Add(names(i), GetType(Object))
                Next
                Dim count As Integer = 0
                While reader.Read
                    dataTable.Rows.Add(index.Select(Function(c) If(reader.GetValue(c), DBNull.Value)).ToArray)
                    count += 1
                End While
                Return count
            End Using
        End Function
    End Class

End Namespace
