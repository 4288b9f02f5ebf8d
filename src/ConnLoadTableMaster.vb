' Each public function reloads one master table into the caller's DataSet in the same three steps:
' empty that table if it already exists, build a select-all query for it, then pass the DataSet,
' query and table name to da_Table.GetDataset. The same DataSet object is returned, so loaders can
' be called in any order against one DataSet. The only state they share is the sqlStr field.
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Public Class ConnLoadTableMaster

    ''' <summary>
    ''' Every loader overwrites this field just before its GetDataset call, so it holds only the
    ''' most recent query.
    ''' </summary>
    Dim sqlStr As String

    ''' <summary>
    ''' da_Table is typed Object, so GetDataset is bound late; any object with
    ''' a GetDataset taking a dataset, a query and a table name fits, and a mismatch shows only at
    ''' run time.
    ''' </summary>
    Public Function ADM_GroupUser(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        ' DataTable.Clear drops the rows but keeps the columns. On a first load the DataSet has no
        ' such table, so Tables returns Nothing and Clear throws. The empty Catch swallows that,
        ' and also the error when ds_Table itself is Nothing, so the load still goes ahead.
        Try
            ds_Table.Tables("ADM_GroupUser").Clear()
        Catch ex As Exception
        End Try
        ' The table name here and in the GetDataset call must match the name cleared above.
        ' Otherwise the table that was emptied is not the one being filled.
        sqlStr = "select *  from ADM_GroupUser"
        da_Table.GetDataset(ds_Table, sqlStr, "ADM_GroupUser")
        ' This is the same object that was passed in, so callers may ignore the return value.
        Return (ds_Table)
    End Function
    Public Function COM_Company(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("COM_Company").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from COM_Company"
        da_Table.GetDataset(ds_Table, sqlStr, "COM_Company")
        Return (ds_Table)
    End Function
    Public Function ADM_User(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("ADM_User").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from ADM_User"
        da_Table.GetDataset(ds_Table, sqlStr, "ADM_User")
        Return (ds_Table)
    End Function

    ''' <summary>
    ''' The PNM_Province, PNM_Amphur and PNM_District loaders follow the same clear, query and fill
    ''' pattern, each naming only its own table.
    ''' </summary>
    Public Function PNM_Province(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_Province").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_Province"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Province")
        Return (ds_Table)
    End Function

    Public Function PNM_Amphur(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_Amphur").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_Amphur"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Amphur")
        Return (ds_Table)
    End Function
    Public Function PNM_District(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_District").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_District"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_District")
        Return (ds_Table)
    End Function
    ''' <summary>
    ''' PNM_Cmb1 through PNM_Cmb6 repeat the pattern unchanged. A new loader needs its table name
    ''' written consistently in all three places.
    ''' </summary>
    Public Function PNM_Cmb1(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_Cmb1").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_Cmb1"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb1")
        Return (ds_Table)
    End Function
    Public Function PNM_Cmb2(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_Cmb2").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_Cmb2"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb2")
        Return (ds_Table)
    End Function
    Public Function PNM_Cmb3(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_Cmb3").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_Cmb3"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb3")
        Return (ds_Table)
    End Function
    Public Function PNM_Cmb4(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_Cmb4").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_Cmb4"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb4")
        Return (ds_Table)
    End Function
    Public Function PNM_Cmb5(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_Cmb5").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_Cmb5"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb5")
        Return (ds_Table)
    End Function
    Public Function PNM_Cmb6(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            ds_Table.Tables("PNM_Cmb6").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select *  from PNM_Cmb6"
        ' As in every loader, no filter or ordering is applied, so each call reads the whole
        ' table.
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb6")
        Return (ds_Table)
    End Function
    

End Class
