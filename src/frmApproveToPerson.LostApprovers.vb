' Finds the approval groups for the current company in which at least one of six approver slots
' points to a person who cannot be found, or whose ResignStatus or chkDeletePerson flag is zero.
' It lists those groups as buttons on a separate frmShowLostApprovePerson window. m_OtLeave picks
' which group table is read and m_CompanyID limits it to one company, so both must be set before
' LostApprovePerson runs. Rows reach ds_Table through da_Table under the table name
' "lostapproveperson". Each listed group becomes one button whose Tag holds its groupid and whose
' click goes to Button_Click on this form. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Partial Public Class frmApproveToPerson
    Inherits Form


    ''' <summary>
    ''' Builds one query per approval type, all with the same shape: the group row, plus each slot's
    ''' joined person's ResignStatus, chkDeletePerson, fnamet and personcode, aliased with a p1 to
    ''' p6 prefix. Left joins keep a group row even when a slot's person id matches no PNT_Person
    ''' row, and that slot's joined columns then come back as DBNull. The method reads only form
    ''' fields and returns nothing. When no group qualifies, no window opens.
    ''' </summary>
    Private Sub LostApprovePerson()
        Dim strSql As String
        ' Under Option Compare Text, "OT" selects the same table as "ot". Only the table name
        ' differs between branches. A new approval type needs its own branch with the full column
        ' list, because the code below looks up every p1 to p6 alias by name.
        If m_OtLeave = "ot" Then
            strSql = "select TAM_ApproveGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveGroup left join PNT_Person as p1 on TAM_ApproveGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveGroup.personid6 = p6.PersonID where TAM_ApproveGroup.CompanyID=" & m_CompanyID
        ElseIf m_OtLeave = "cost" Then
            strSql = "select TAM_ApproveExpensesGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveExpensesGroup left join PNT_Person as p1 on TAM_ApproveExpensesGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveExpensesGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveExpensesGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveExpensesGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveExpensesGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveExpensesGroup.personid6 = p6.PersonID where TAM_ApproveExpensesGroup.CompanyID=" & m_CompanyID
        ElseIf m_OtLeave = "leave" Then
            strSql = "select TAM_ApproveLeaveGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveLeaveGroup left join PNT_Person as p1 on TAM_ApproveLeaveGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveLeaveGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveLeaveGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveLeaveGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveLeaveGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveLeaveGroup.personid6 = p6.PersonID where TAM_ApproveLeaveGroup.CompanyID=" & m_CompanyID
        ElseIf m_OtLeave = "welfare" Then
            strSql = "select TAM_ApproveWelfareGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveWelfareGroup left join PNT_Person as p1 on TAM_ApproveWelfareGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveWelfareGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveWelfareGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveWelfareGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveWelfareGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveWelfareGroup.personid6 = p6.PersonID where TAM_ApproveWelfareGroup.CompanyID=" & m_CompanyID
        ElseIf m_OtLeave = "allowance" Then
            strSql = "select TAM_ApproveAllowanceGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveAllowanceGroup left join PNT_Person as p1 on TAM_ApproveAllowanceGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveAllowanceGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveAllowanceGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveAllowanceGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveAllowanceGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveAllowanceGroup.personid6 = p6.PersonID where TAM_ApproveAllowanceGroup.CompanyID=" & m_CompanyID
        ElseIf m_OtLeave = "trainning" Then
            strSql = "select TAM_ApproveTrainningGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveTrainningGroup left join PNT_Person as p1 on TAM_ApproveTrainningGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveTrainningGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveTrainningGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveTrainningGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveTrainningGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveTrainningGroup.personid6 = p6.PersonID where TAM_ApproveTrainningGroup.CompanyID=" & m_CompanyID
        ElseIf m_OtLeave = "allegro" Then
            strSql = "select TAM_ApproveAllegroGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveAllegroGroup left join PNT_Person as p1 on TAM_ApproveAllegroGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveAllegroGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveAllegroGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveAllegroGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveAllegroGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveAllegroGroup.personid6 = p6.PersonID where TAM_ApproveAllegroGroup.CompanyID=" & m_CompanyID
        ElseIf m_OtLeave = "fenlador" Then
            strSql = "select TAM_ApproveFenladorGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveFenladorGroup left join PNT_Person as p1 on TAM_ApproveFenladorGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveFenladorGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveFenladorGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveFenladorGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveFenladorGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveFenladorGroup.personid6 = p6.PersonID where TAM_ApproveFenladorGroup.CompanyID=" & m_CompanyID
        ElseIf m_OtLeave = "income" Then
            ' The income type reads a PRM table while the other branches read TAM tables, but its
            ' aliases must match the same names used further down.
            strSql = "select PRM_ApproveIncomeGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from PRM_ApproveIncomeGroup left join PNT_Person as p1 on PRM_ApproveIncomeGroup.personid1 = p1.PersonID left join PNT_Person as p2 on PRM_ApproveIncomeGroup.personid2 = p2.PersonID left join PNT_Person as p3 on PRM_ApproveIncomeGroup.personid3 = p3.PersonID left join PNT_Person as p4 on PRM_ApproveIncomeGroup.personid4 = p4.PersonID left join PNT_Person as p5 on PRM_ApproveIncomeGroup.personid5 = p5.PersonID left join PNT_Person as p6 on PRM_ApproveIncomeGroup.personid6 = p6.PersonID where PRM_ApproveIncomeGroup.CompanyID=" & m_CompanyID
        Else
            ' Any m_OtLeave value not matched above, including an empty or misspelled one, falls
            ' through to the time in/out group table.
            strSql = "select TAM_ApproveTimeInoutGroup.*,p1.ResignStatus as p1ResignStatus,p2.ResignStatus as p2ResignStatus,p3.ResignStatus as p3ResignStatus,p4.ResignStatus as p4ResignStatus,p5.ResignStatus as p5ResignStatus,p6.ResignStatus as p6ResignStatus,p1.chkDeletePerson as p1chkDeletePerson,p2.chkDeletePerson as p2chkDeletePerson,p3.chkDeletePerson as p3chkDeletePerson,p4.chkDeletePerson as p4chkDeletePerson,p5.chkDeletePerson as p5chkDeletePerson,p6.chkDeletePerson as p6chkDeletePerson,p1.fnamet as p1fnamet,p2.fnamet as p2fnamet,p3.fnamet as p3fnamet,p4.fnamet as p4fnamet,p5.fnamet as p5fnamet,p6.fnamet as p6fnamet,p1.personcode as p1personcode,p2.personcode as p2personcode,p3.personcode as p3personcode,p4.personcode as p4personcode,p5.personcode as p5personcode,p6.personcode  as p6personcode from TAM_ApproveTimeInoutGroup left join PNT_Person as p1 on TAM_ApproveTimeInoutGroup.personid1 = p1.PersonID left join PNT_Person as p2 on TAM_ApproveTimeInoutGroup.personid2 = p2.PersonID left join PNT_Person as p3 on TAM_ApproveTimeInoutGroup.personid3 = p3.PersonID left join PNT_Person as p4 on TAM_ApproveTimeInoutGroup.personid4 = p4.PersonID left join PNT_Person as p5 on TAM_ApproveTimeInoutGroup.personid5 = p5.PersonID left join PNT_Person as p6 on TAM_ApproveTimeInoutGroup.personid6 = p6.PersonID where TAM_ApproveTimeInoutGroup.CompanyID=" & m_CompanyID
        End If
        ' Appended to whichever query was chosen, so every branch shares one filter. A group
        ' qualifies when any slot has a person id that the join could not match, or joins a person
        ' whose ResignStatus or chkDeletePerson equals 0. A slot with a NULL person id never
        ' qualifies by itself. A NULL flag on a found person does not equal 0, so that alone does
        ' not qualify the row. Ordering by groupcode fixes the order in which buttons are added
        ' below.
        strSql = strSql & " and ((PersonID1 is not null and p1.PersonID is null) or p1.ResignStatus = 0 or p1.chkDeletePerson = 0 or (PersonID2 is not null and p2.PersonID is null) or p2.ResignStatus = 0 or p2.chkDeletePerson = 0 or (PersonID3 is not null and p3.PersonID is null) or p3.ResignStatus = 0 or p3.chkDeletePerson = 0 or (PersonID4 is not null and p4.PersonID is null) or p4.ResignStatus = 0 or p4.chkDeletePerson = 0 or (PersonID5 is not null and p5.PersonID is null) or p5.ResignStatus = 0 or p5.chkDeletePerson = 0 or (PersonID6 is not null and p6.PersonID is null) or p6.ResignStatus = 0 or p6.chkDeletePerson = 0 ) order by groupcode"
        ' Fills ds_Table under the name "lostapproveperson", the same name read back on the
        ' following lines.
        da_Table.GetDataset(ds_Table, strSql, "lostapproveperson")
        ' With no qualifying rows the window is never created, so nothing appears.
        If ds_Table.Tables("lostapproveperson").Rows.Count > 0 Then
            ' One window collects a button for every qualifying group and is shown once, after the
            ' loop.
            Dim frmLost As New frmShowLostApprovePerson
            For Each r As DataRow In ds_Table.Tables("lostapproveperson").Rows
                Dim btnlostapproveperson As New Button
                btnlostapproveperson.Width = 400
                ' All buttons share one Button_Click handler, so the groupid carried on Tag is
                ' what tells one button's group from another's.
                btnlostapproveperson.Tag = r("groupid")
                ' These Booleans start at False. Assigning a DBNull column to a Boolean throws,
                ' and the empty Catch swallows it. So a slot whose person was not found keeps
                ' False, and so does a found person whose flag is NULL. Example: personid2 = 17
                ' with no PNT_Person row leaves p2ResignStatus False, which the slot test below
                ' treats as a match.
                Dim p1ResignStatus As Boolean
                Dim p2ResignStatus As Boolean
                Dim p3ResignStatus As Boolean
                Dim p4ResignStatus As Boolean
                Dim p5ResignStatus As Boolean
                Dim p6ResignStatus As Boolean
                ' Each column is read in its own Try so that a DBNull in one slot cannot stop the
                ' others from being read. One shared block would leave every later flag at False
                ' after the first failure.
                Try
                    p1ResignStatus = r("p1ResignStatus")
                Catch ex As Exception
                End Try
                Try
                    p2ResignStatus = r("p2ResignStatus")
                Catch ex As Exception
                End Try
                Try
                    p3ResignStatus = r("p3ResignStatus")
                Catch ex As Exception
                End Try
                Try
                    p4ResignStatus = r("p4ResignStatus")
                Catch ex As Exception
                End Try
                Try
                    p5ResignStatus = r("p5ResignStatus")
                Catch ex As Exception
                End Try
                Try
                    p6ResignStatus = r("p6ResignStatus")
                Catch ex As Exception
                End Try

                ' Same pattern as the resign flags: each value starts at False and stays False
                ' whenever its column is DBNull.
                Dim p1chkDeletePerson As Boolean
                Dim p2chkDeletePerson As Boolean
                Dim p3chkDeletePerson As Boolean
                Dim p4chkDeletePerson As Boolean
                Dim p5chkDeletePerson As Boolean
                Dim p6chkDeletePerson As Boolean
                Try
                    p1chkDeletePerson = r("p1chkDeletePerson")
                Catch ex As Exception
                End Try
                Try
                    p2chkDeletePerson = r("p2chkDeletePerson")
                Catch ex As Exception
                End Try
                Try
                    p3chkDeletePerson = r("p3chkDeletePerson")
                Catch ex As Exception
                End Try
                Try
                    p4chkDeletePerson = r("p4chkDeletePerson")
                Catch ex As Exception
                End Try
                Try
                    p5chkDeletePerson = r("p5chkDeletePerson")
                Catch ex As Exception
                End Try
                Try
                    p6chkDeletePerson = r("p6chkDeletePerson")
                Catch ex As Exception
                End Try
                ' Holds the code and name of the one slot reported on the button. It stays empty
                ' when no slot passes the test below.
                Dim personcode As String
                personcode = ""
                ' Appending "" turns a DBNull person code into an empty string, so the blank test
                ' can run on slots whose person is missing. An empty slot is passed over.
                If Not IsDBNull(r("personid1")) AndAlso (p1ResignStatus = False OrElse p1chkDeletePerson = False OrElse r("p1personcode") & "" = "") Then
                    ' When the slot's person was not found, both code and name are DBNull, and
                    ' this gives only the single space between them.
                    personcode = r("p1personcode") & " " & r("p1fnamet")
                ElseIf Not IsDBNull(r("personid2")) AndAlso (p2ResignStatus = False OrElse p2chkDeletePerson = False OrElse r("p2personcode") & "" = "") Then
                    personcode = r("p2personcode") & " " & r("p2fnamet")
                ElseIf Not IsDBNull(r("personid3")) AndAlso (p3ResignStatus = False OrElse p3chkDeletePerson = False OrElse r("p3personcode") & "" = "") Then
                    personcode = r("p3personcode") & " " & r("p3fnamet")
                ElseIf Not IsDBNull(r("personid4")) AndAlso (p4ResignStatus = False OrElse p4chkDeletePerson = False OrElse r("p4personcode") & "" = "") Then
                    personcode = r("p4personcode") & " " & r("p4fnamet")
                ElseIf Not IsDBNull(r("personid5")) AndAlso (p5ResignStatus = False OrElse p5chkDeletePerson = False OrElse r("p5personcode") & "" = "") Then
                    personcode = r("p5personcode") & " " & r("p5fnamet")
                ElseIf Not IsDBNull(r("personid6")) AndAlso (p6ResignStatus = False OrElse p6chkDeletePerson = False OrElse r("p6personcode") & "" = "") Then
                    personcode = r("p6personcode") & " " & r("p6fnamet")
                End If
                ' Under Option Compare Text, "e" also selects the English text. Any other Sys.Lang
                ' value gives the Thai-language text.
                If Sys.Lang = "E" Then
                    ' groupcode is appended as it stands, so the button always names the group
                    ' even when no employee part follows.
                    btnlostapproveperson.Text = "Go to item : " & r("groupcode")
                Else
                    btnlostapproveperson.Text = "ไปยังรายการ : " & r("groupcode")
                End If
                ' Trim reduces the lone space left by a missing person to an empty string. Such a
                ' slot, or a row where no slot matched, shows only the group code.
                If personcode.Trim <> "" Then
                    If Sys.Lang = "E" Then
                        btnlostapproveperson.Text = btnlostapproveperson.Text & " employee code : " & personcode
                    Else
                        btnlostapproveperson.Text = btnlostapproveperson.Text & " รหัสพนักงาน : " & personcode
                    End If

                End If
                ' Each button is wired to the Button_Click handler of this form, not of frmLost,
                ' so clicks are handled here even though the buttons live on the other window.
                AddHandler btnlostapproveperson.Click, AddressOf Button_Click
                ' The FlowLayoutPanel lays buttons out in the order they are added, which is the
                ' query's groupcode order.
                frmLost.FlowLayoutPanel1.Controls.Add(btnlostapproveperson)
            Next
            ' TopMost keeps the list above other windows. Show is non-modal, so LostApprovePerson
            ' returns at once while the list stays open alongside this form.
            frmLost.TopMost = True
            frmLost.Show()
        End If
    End Sub

End Class
