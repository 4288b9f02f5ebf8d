Imports System.Configuration
Imports System.Data.Common

''' <summary>
''' Runs SQL on one connection of its own. The provider comes from the connection string named
''' "ApproveForm" in the program's configuration (its providerName, looked up through
''' DbProviderFactories), and the connection string is Sys.sqlcon when set, otherwise that entry's.
''' Placeholders are positional "?": the parameter names are kept only to find a parameter again.
''' </summary>
Public Class connExecute
    Implements IDisposable

    Public sqlStr As String = ""
    Private ReadOnly _conn As DbConnection
    Private _cmd As DbCommand
    Private _tran As DbTransaction

    Friend Shared Function Factory() As DbProviderFactory
        Return DbProviderFactories.GetFactory(ConfigurationManager.ConnectionStrings("ApproveForm").ProviderName)
    End Function

    Friend Shared Function NewConnection() As DbConnection
        Dim conn As DbConnection = Factory.CreateConnection
        conn.ConnectionString = If(String.IsNullOrEmpty(Sys.sqlcon), _
            ConfigurationManager.ConnectionStrings("ApproveForm").ConnectionString, Sys.sqlcon)
        Return conn
    End Function

    Public Sub New()
        _conn = NewConnection()
    End Sub

    Public ReadOnly Property Connection() As DbConnection
        Get
            Return _conn
        End Get
    End Property

    ''' <summary>
    ''' Opens the connection when needed and starts a new command from sqlStr, with no parameters.
    ''' </summary>
    Public Sub cmdConnection()
        If _conn.State <> ConnectionState.Open Then _conn.Open()
        _cmd = _conn.CreateCommand
        _cmd.CommandText = sqlStr
        _cmd.Transaction = _tran
    End Sub

    ''' <summary>
    ''' Puts sqlStr into the current command; its parameters stay.
    ''' </summary>
    Public Sub cmdTxt()
        _cmd.CommandText = sqlStr
    End Sub

    Public Sub sqlParameter_Value(ByVal name As String, ByVal typeCode As String, ByVal value As Object)
        Dim p As DbParameter = _cmd.CreateParameter
        p.ParameterName = name
        Select Case typeCode
            Case "C" : p.DbType = DbType.AnsiString
            Case "NM" : p.DbType = DbType.Decimal
            Case "B" : p.DbType = DbType.Boolean
            Case "I" : p.DbType = DbType.Int32
            Case Else : p.DbType = DbType.String
        End Select
        _cmd.Parameters.Add(p)
        parameter(name, value)
    End Sub

    Public Sub parameter(ByVal name As String, ByVal value As Object)
        _cmd.Parameters(name).Value = If(value Is Nothing, DBNull.Value, value)
    End Sub

    Public Sub parameterClear()
        _cmd.Parameters.Clear()
    End Sub

    Private Function Command(ByVal sql As String) As DbCommand
        sqlStr = sql
        If _cmd Is Nothing Then cmdConnection() Else cmdTxt()
        Return _cmd
    End Function

    Public Function ExecuteNonQuery() As Integer
        Return _cmd.ExecuteNonQuery
    End Function

    Public Function ExecuteNonQuery(ByVal sql As String) As Integer
        Return Command(sql).ExecuteNonQuery
    End Function

    Public Function ExecuteScalar() As Object
        Return _cmd.ExecuteScalar
    End Function

    Public Function ExecuteScalar(ByVal sql As String) As Object
        Return Command(sql).ExecuteScalar
    End Function

    ''' <summary>
    ''' Without sql, the current command runs with its parameters.
    ''' </summary>
    Public Function ExecuteReader(Optional ByVal sql As String = Nothing) As IDataReader
        If sql Is Nothing Then Return _cmd.ExecuteReader
        Return Command(sql).ExecuteReader
    End Function

    Public Sub BeginTransaction()
        If _conn.State <> ConnectionState.Open Then _conn.Open()
        _tran = _conn.BeginTransaction
        If _cmd IsNot Nothing Then _cmd.Transaction = _tran
    End Sub

    Public Function Transaction() As DbTransaction
        Return _tran
    End Function

    Public Sub Commit()
        _tran.Commit()
        _tran = Nothing
    End Sub

    Public Sub Rollback()
        _tran.Rollback()
        _tran = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _conn.Dispose()
    End Sub
End Class

''' <summary>
''' Fills DataSet tables from queries and reads the value of a form's current row.
''' </summary>
Public Class Mydata

    Public Sub New(ByVal adoConn As Byte, ByVal x As String)
    End Sub

    ''' <summary>
    ''' Fills the named table, or refills it when it is already in the DataSet; with no query the
    ''' table is left empty.
    ''' </summary>
    Public Function GetDataset(ByVal ds As DataSet, ByVal sql As String, ByVal tableName As String) As DataSet
        If sql.Trim = "" Then
            If ds.Tables.Contains(tableName) Then ds.Tables(tableName).Clear() Else ds.Tables.Add(tableName)
            Return ds
        End If
        Using conn As DbConnection = connExecute.NewConnection()
            Dim da As DbDataAdapter = connExecute.Factory.CreateDataAdapter
            da.SelectCommand = conn.CreateCommand
            da.SelectCommand.CommandText = sql
            If ds.Tables.Contains(tableName) Then ds.Tables(tableName).Clear()
            da.Fill(ds, tableName)
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' The column's value in the row at the form's current position of that table.
    ''' </summary>
    Public Function DS_GetColum(ByVal frm As Form, ByVal ds As DataSet, ByVal column As String, ByVal tableName As String) As Object
        Return CType(frm.BindingContext(ds, tableName).Current, DataRowView)(column)
    End Function
End Class
