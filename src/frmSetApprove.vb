' Lets the user pick either employees or organisation units of one level, shows for each row the
' approval group codes it already has, and hands the checked rows back to the caller. The caller
' sets iCmb and m_OtLeave before the form loads. iCmb 7 or 11 selects employee mode, handled by
' Load_DataOption; any other value selects unit mode for table PNM_Cmb{iCmb}, handled by
' Load_Data. Load first fills the filter combos through Load_DataSelect, and every radio click,
' combo close-up or CheckBox1 change then rebuilds the Person table in the shared ds_Table and
' rebinds gexPerson. Button1 copies the checked rows into m_Person and closes; Option Compare Text
' makes every string = test here case-insensitive, so m_OtLeave = "Welfare" still matches
' "welfare".
Option Compare Text

Public Class frmSetApprove
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Company that every query is restricted to; set only by the constructor.
    ''' </summary>
    Private m_CompanyID As Integer

    ''' <summary>
    ''' Shared DataSet holding every table the form loads: user, Rdb_IDEmp, CM1 to CM6,
    ''' TAM_SelectGroup, Person and PersonTemp. Person is the table bound to gexPerson and copied by
    ''' Button1.
    ''' </summary>
    Dim ds_Table As New DataSet
    Dim da_ As New Mydata(adoConn, "")
    Private _DtPerson As DataTable

    Private LoadTableMaster As New ConnLoadTableMaster
    Private _iCmb As Integer

    ''' <summary>
    ''' Filled at indexes 1 to 7 and 11 and read with iCmb as the index. Slot 0 stays empty.
    ''' </summary>
    Private strCbmName(11) As String
    Private TMsg As New Msg
    ''' <summary>
    ''' Chooses which family of approval tables the queries join; defaults to "ot", and any value
    ''' the If chains don't match falls through to the TimeInout tables.
    ''' </summary>
    Private _OtLeave As String = "ot"

    ''' <summary>
    ''' Takes only the company; iCmb and m_OtLeave are left for the caller to set before the form is
    ''' shown.
    ''' </summary>
    Public Sub New(ByVal xCompanyID As Integer)
        InitializeComponent()
        m_CompanyID = xCompanyID
    End Sub

    ''' <summary>
    ''' Nothing until Button1 runs; after that it holds copies of the rows checked in the grid, with
    ''' the Person table's columns.
    ''' </summary>
    Public ReadOnly Property m_Person() As DataTable
        Get
            Return _DtPerson
        End Get
    End Property
    ''' <summary>
    ''' The setter lowercases and trims, so assigning Nothing throws; the getter raises a debug
    ''' assertion only when the stored value is empty, i.e. after a blank or whitespace value was
    ''' set.
    ''' </summary>
    Public Property m_OtLeave() As String
        Get
            If _OtLeave = "" Then Debug.Assert(False, "ต้องกำหนดค่าก่อนว่าสำหรับ approve หรือ ot")
            Return _OtLeave
        End Get
        Set(ByVal Value As String)
            _OtLeave = Value.ToLower.Trim
        End Set
    End Property
    ''' <summary>
    ''' 7 or 11 means employee mode; other values name the PNM_Cmb table level. It must be set
    ''' before Load, and it must lie between 0 and 11 because LoadLang indexes strCbmName with it.
    ''' </summary>
    Public Property iCmb() As Integer
        Get
            Return _iCmb
        End Get
        Set(ByVal Value As Integer)
            _iCmb = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the level captions from the L_Cmb globals for the current language, then titles the
    ''' grid code and name columns and the rdb_IDEmp caption after level iCmb.
    ''' </summary>
    Private Sub LoadLang()

        If Lang = "E" Then
            strCbmName(1) = L_Cmb1E
            strCbmName(2) = L_Cmb2E
            strCbmName(3) = L_Cmb3E
            strCbmName(4) = L_Cmb4E
            strCbmName(5) = L_Cmb5E
            strCbmName(6) = L_Cmb6E
            strCbmName(7) = "Employee"
        Else
            strCbmName(1) = L_Cmb1
            strCbmName(2) = L_Cmb2
            strCbmName(3) = L_Cmb3
            strCbmName(4) = L_Cmb4
            strCbmName(5) = L_Cmb5
            strCbmName(6) = L_Cmb6
            strCbmName(7) = "พนักงาน"
        End If
        ' Slot 11 reuses the employee caption, so both employee-mode values of iCmb get the same
        ' titles.
        strCbmName(11) = strCbmName(7)

        If Lang = "E" Then
            Label1.Text = "**Red item is duplicate**"
            gexPerson.RootTable.Columns("Cmb1Code").Caption = "Code " & strCbmName(iCmb)
            gexPerson.RootTable.Columns("Cmb1NameT").Caption = "Name " & strCbmName(iCmb)
        Else
            gexPerson.RootTable.Columns("Cmb1Code").Caption = "รหัส " & strCbmName(iCmb)
            gexPerson.RootTable.Columns("Cmb1NameT").Caption = "ชื่อ " & strCbmName(iCmb)
        End If

        ' Only employee mode keeps the group-range filter; in unit mode its two labels, radio
        ' button and three combos are hidden.
        If iCmb = 7 OrElse iCmb = 11 Then
            If Lang = "E" Then
                rdb_IDEmp.Text = "Code"
            Else
                rdb_IDEmp.Text = "รหัสพนักงาน"
            End If
        Else
            If Lang = "E" Then
                rdb_IDEmp.Text = "Code " & strCbmName(iCmb)
            Else
                rdb_IDEmp.Text = "รหัส " & strCbmName(iCmb)
            End If
            Label13.Visible = False
            Label12.Visible = False
            rdb_Cm1.Visible = False
            mcc_SelectGroup.Visible = False
            mccS_Cm1.Visible = False
            mccE_Cm1.Visible = False

        End If
    End Sub
    Private Sub frmSetApprove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The panel colour changes only when Ck_TypeProgram_Eco is not 1.
        If Ck_TypeProgram_Eco <> 1 Then XpGradientPanel1.EndColor = Color.FromArgb(194, 62, 182)

        ' Captions are set before any data loads; both steps read iCmb.
        Call LoadLang()

        ' Binds the filter combos first, because the loaders below read their Value and Text.
        Call Load_DataSelect()
        rdb_All.Checked = True
        ' Every handler attached here ends in a reload through rdb_Click.
        AddHandler rdb_All.Click, AddressOf rdb_Click
        AddHandler rdb_Cm1.Click, AddressOf rdb_Click
        AddHandler rdb_IDEmp.Click, AddressOf rdb_Click
        AddHandler rdbUser.Click, AddressOf rdb_Click
        AddHandler mccE_Cm1.CloseUp, AddressOf mcc_CloseUp
        AddHandler mccS_Cm1.CloseUp, AddressOf mcc_CloseUp
        AddHandler mccS_Emp.CloseUp, AddressOf mcc_CloseUp
        AddHandler mccE_Emp.CloseUp, AddressOf mcc_CloseUp
        AddHandler mccUser.CloseUp, AddressOf mcc_CloseUp
        AddHandler CheckBox1.CheckedChanged, AddressOf CheckBox1_CheckedChanged
        ' First fill, with rdb_All checked so no selection filter applies.
        If iCmb = 7 OrElse iCmb = 11 Then
            Call Load_DataOption()
        Else
            Call Load_Data()
        End If
        If Lang = "E" Then TMsg.SetCtrl(Me, GroupBox2, XpGradientPanel1)
    End Sub
    ''' <summary>
    ''' Closing a range combo also checks the radio button of its filter, so the value just picked
    ''' takes effect, then reloads.
    ''' </summary>
    Private Sub mcc_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mcc As Janus.Windows.GridEX.EditControls.MultiColumnCombo = CType(sender, Janus.Windows.GridEX.EditControls.MultiColumnCombo)

        Select Case mcc.Name
            Case "mccE_Cm1", "mccS_Cm1"
                rdb_Cm1.Checked = True
            Case "mccE_Emp", "mccS_Emp"
                rdb_IDEmp.Checked = True
            Case "mccUser"
                rdbUser.Checked = True
        End Select
        ' rdb_Click ignores its arguments, so passing Nothing is enough.
        rdb_Click(Nothing, Nothing)
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        rdb_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Single reload entry point; it dispatches to the employee or unit loader by iCmb, the same
    ''' test used in Load.
    ''' </summary>
    Private Sub rdb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If iCmb = 7 OrElse iCmb = 11 Then
            Load_DataOption()
        Else
            Call Load_Data()
        End If
    End Sub
    ''' <summary>
    ''' Employee-mode loader: builds extra WHERE terms from the checked radio button, CheckBox1 and
    ''' the company, runs one query joined to the approval groups, marks persons listed more than
    ''' once, and rebinds the grid.
    ''' </summary>
    Private Sub Load_DataOption()

        Dim sql As String
        ' Holds extra terms, each starting with " and ". It stays empty for rdb_All, or when the
        ' chosen level value is not positive.
        Dim strWH As String = ""
        Dim S_ As String
        Dim E_ As String
        If rdb_All.Checked Then
            strWH = ""
        ElseIf rdbUser.Checked Then
            ' A user filter needs a chosen user; without one, Exit Sub skips the reload and the
            ' grid keeps its previous rows.
            If mccUser.Text = "" OrElse (mccUser.Value & "") = "" Then
                Exit Sub
            End If
            ' Keeps only persons linked to the chosen user in ADM_ckPerson.
            strWH = String.Format(" and personid in (select PersonID from ADM_ckPerson where ID_User={0}) ", mccUser.Value)

        ElseIf rdb_Cm1.Checked Then

            ' No level chosen leaves the grid untouched; a level value of 0 or less adds no filter
            ' at all.
            If mcc_SelectGroup.Text = "" Then Exit Sub

            If mcc_SelectGroup.Value > 0 Then

                If mccS_Cm1.Value & "" = "" AndAlso mccE_Cm1.Value & "" = "" Then Exit Sub
                ' Both bounds give a range on the chosen level's ID column: level 3 with IDs 10
                ' and 25 gives " and (PNT_Person.Cmb3ID between 10 and 25) ". With only one bound,
                ' that ID alone is matched.
                If mccS_Cm1.Value & "" <> "" AndAlso mccE_Cm1.Value & "" <> "" Then
                    strWH = " and (PNT_Person.Cmb" & mcc_SelectGroup.Value & "ID between " & Val(mccS_Cm1.Value & "") & " and " & Val(mccE_Cm1.Value & "") & ") "
                Else
                    If mccS_Cm1.Value & "" = "" OrElse mccE_Cm1.Value & "" = "" Then

                        S_ = ""
                        If mccS_Cm1.Value & "" <> "" Then
                            S_ = mccS_Cm1.Value & ""

                        ElseIf mccE_Cm1.Value & "" <> "" Then
                            S_ = mccE_Cm1.Value & ""

                        End If
                        strWH = " and PNT_Person.Cmb" & mcc_SelectGroup.Value & "ID = " & Val(S_)
                    Else
                        Exit Sub
                    End If

                End If
            End If

        ElseIf rdb_IDEmp.Checked Then

            ' The combos' Value only decides which bounds are set; the codes put into the SQL come
            ' from their Text, with single quotes doubled for the string literal.
            If mccS_Emp.Value & "" = "" AndAlso mccE_Emp.Value & "" = "" Then Exit Sub
            If mccS_Emp.Value & "" <> "" AndAlso mccE_Emp.Value & "" <> "" Then
                strWH = " and (PNT_Person.PersonCode between '" & Trim(mccS_Emp.Text & "").Replace("'", "''") & "' and '" & Trim(mccE_Emp.Text & "").Replace("'", "''") & "') "
            Else
                If mccS_Emp.Value & "" = "" OrElse mccE_Emp.Value & "" = "" Then

                    E_ = ""
                    If mccS_Emp.Value & "" <> "" Then
                        E_ = mccS_Emp.Value & ""

                    ElseIf mccE_Emp.Value & "" <> "" Then
                        E_ = mccE_Emp.Value & ""

                    End If
                    ' Only one bound is set, so that employee code is matched exactly.
                    strWH = " and PNT_Person.PersonCode = '" & Trim(If(mccS_Emp.Value & "" <> "", mccS_Emp.Text, mccE_Emp.Text) & "").Replace("'", "''") & "'"
                Else
                    Exit Sub
                End If

            End If
        End If

        'ถ้าเกิด check การเลือกเอาเฉพาะที่ยังไม่ได้ตั้งค่า
        If CheckBox1.Checked Then
            ' Persons outside every group come back from the left join with a null groupcode, so
            ' this keeps only persons not yet in a group of this approval type.
            strWH &= " and groupcode is null"
        End If
        ' The company restriction is added whatever filter is chosen.
        strWH &= " and pnt_person.CompanyID = " & m_CompanyID & " "


        Try
            ' Empties the table from an earlier load. On the first load the table doesn't exist
            ' yet, and the resulting exception is swallowed.
            ds_Table.Tables("Person").Clear()
        Catch ex As Exception
        End Try

        ' The display name joins the initial, first name and last name in the current language,
        ' each null part shown as '-'.
        sql = "SELECT groupcode,isnull(PNM_Initial.Initial" & Lang & ",'-') + ' ' +  isnull(PNT_Person.Fname" & Lang & ",'-') + ' ' +  isnull(PNT_Person.Lname" & Lang & ",'-') AS Name,PNT_Person.PersonID as id, PNT_Person.PersonCode as code"
        sql &= SqlForm
        ' The left join yields one row per group the person is in, or a single row with null
        ' groupcode when there is none. A person in two groups of this type therefore appears
        ' twice, which the dup pass below detects.
        If m_OtLeave = "ot" Then
            sql &= " left outer join (select CmbID ,groupcode from TAM_ApproveCmb left outer join TAM_ApproveGroup on TAM_ApproveCmb.groupid = TAM_ApproveGroup.groupid where CompanyID=" & m_CompanyID & " ) as TAM_ApproveCmb on pnt_person.personid = TAM_ApproveCmb.cmbid "
        ElseIf m_OtLeave = "leave" Then
            sql &= " left outer join (select CmbID ,groupcode from TAM_ApproveLeaveCmb left outer join TAM_ApproveLeaveGroup on TAM_ApproveLeaveCmb.groupid = TAM_ApproveLeaveGroup.groupid where CompanyID=" & m_CompanyID & " ) as TAM_ApproveLeaveCmb on pnt_person.personid = TAM_ApproveLeaveCmb.cmbid "
        ElseIf m_OtLeave = "welfare" Then
            sql &= " left outer join (select CmbID ,groupcode from TAM_ApproveWelfareCmb left outer join TAM_ApproveWelfareGroup on TAM_ApproveWelfareCmb.groupid = TAM_ApproveWelfareGroup.groupid where CompanyID=" & m_CompanyID & " ) as TAM_ApproveWelfareCmb on pnt_person.personid = TAM_ApproveWelfareCmb.cmbid "
        ElseIf m_OtLeave = "allowance" Then
            sql &= " left outer join (select CmbID ,groupcode from TAM_ApproveAllowanceCmb left outer join TAM_ApproveAllowanceGroup on TAM_ApproveAllowanceCmb.groupid = TAM_ApproveAllowanceGroup.groupid where CompanyID=" & m_CompanyID & " ) as TAM_ApproveAllowanceCmb on pnt_person.personid = TAM_ApproveAllowanceCmb.cmbid "
        ElseIf m_OtLeave = "trainning" Then
            sql &= " left outer join (select CmbID ,groupcode from TAM_ApprovetrainningCmb left outer join TAM_ApprovetrainningGroup on TAM_ApprovetrainningCmb.groupid = TAM_ApprovetrainningGroup.groupid where CompanyID=" & m_CompanyID & " ) as TAM_ApprovetrainningCmb on pnt_person.personid = TAM_ApprovetrainningCmb.cmbid "
        ElseIf m_OtLeave = "allegro" Then
            sql &= " left outer join (select CmbID ,groupcode from TAM_ApproveAllegroCmb left outer join TAM_ApproveAllegroGroup on TAM_ApproveAllegroCmb.groupid = TAM_ApproveAllegroGroup.groupid where CompanyID=" & m_CompanyID & " ) as TAM_ApproveAllegroCmb on pnt_person.personid = TAM_ApproveAllegroCmb.cmbid "
        ElseIf m_OtLeave = "fenlador" Then
            sql &= " left outer join (select CmbID ,groupcode from TAM_ApprovefenladorCmb left outer join TAM_ApprovefenladorGroup on TAM_ApprovefenladorCmb.groupid = TAM_ApprovefenladorGroup.groupid where CompanyID=" & m_CompanyID & " ) as TAM_ApprovefenladorCmb on pnt_person.personid = TAM_ApprovefenladorCmb.cmbid "
        ElseIf m_OtLeave = "income" Then
            sql &= " left outer join (select CmbID ,groupcode from PRM_ApproveIncomeCmb left outer join PRM_ApproveIncomeGroup on PRM_ApproveIncomeCmb.groupid = PRM_ApproveIncomeGroup.groupid where CompanyID=" & m_CompanyID & " ) as PRM_ApproveIncomeCmb on pnt_person.personid = PRM_ApproveIncomeCmb.cmbid "
        Else
            sql &= " left outer join (select CmbID ,groupcode from TAM_ApproveTimeInoutCmb left outer join TAM_ApproveTimeInoutGroup on TAM_ApproveTimeInoutCmb.groupid = TAM_ApproveTimeInoutGroup.groupid where CompanyID=" & m_CompanyID & " ) as TAM_ApproveTimeInoutCmb on pnt_person.personid = TAM_ApproveTimeInoutCmb.cmbid "
        End If
        ' strWH adds only " and ..." terms, so L_Wh has to open the WHERE clause.
        sql &= L_Wh & " " & strWH & " Order by PNT_Person.PersonCode "


        da_.GetDataset(ds_Table, sql, "Person")
        Dim dv As DataView
        Dim dbrows As DataRow()

        Try
            ' Adding dup throws once the column already exists from an earlier load; that
            ' exception is ignored.
            ds_Table.Tables("Person").Columns.Add("dup", GetType(Integer))
        Catch ex As Exception

        End Try

        Try

            dv = New DataView(ds_Table.Tables("Person"))

            ' Every row of a person id that has more than one row gets dup = 1. For example,
            ' person 42 in groups A and B gives two rows and both are flagged; a person in one
            ' group keeps dup null.
            For Each row As DataRow In dv.ToTable(True, "id").Rows
                dbrows = ds_Table.Tables("Person").Select("id=" & Val(row("id") & ""))
                If dbrows.Length > 1 Then
                    For i As Integer = 0 To dbrows.Length - 1
                        dbrows(i)("dup") = "1"
                    Next
                End If
            Next
        Catch ex As Exception

        End Try
        gexPerson.SetDataBinding(ds_Table, "Person")


    End Sub
    ''' <summary>
    ''' Unit-mode loader: lists the distinct level-iCmb units reached by this company's persons.
    ''' With CheckBox1 it drops units already grouped in this company; otherwise it merges each
    ''' unit's group codes and a group count into the rows.
    ''' </summary>
    Private Sub Load_Data()
        Try
            ds_Table.Tables("Person").Clear()
        Catch ex As Exception
        End Try

        Dim sql As String = ""
        Dim dv As DataView
        Dim dt As DataTable
        Dim dv_p As DataTable
        Dim dbrows As DataRow()
        Dim dbrows_p As DataRow()
        ' With CheckBox1 the group's company is also selected, so rows already grouped in this
        ' company can be told apart below. groupcode is a blank placeholder that only the
        ' unchecked branch fills.
        If CheckBox1.Checked Then
            sql = "SELECT DISTINCT g.companyid,'' as groupcode,PNM_Cmb{0}.Cmb{0}ID as id, PNM_Cmb{0}.Cmb{0}Code as code,  isnull(PNM_Cmb{0}.Cmb{0}Name{1},'-') as name  "
        Else
            sql = "SELECT DISTINCT '' as groupcode,PNM_Cmb{0}.Cmb{0}ID as id, PNM_Cmb{0}.Cmb{0}Code as code,  isnull(PNM_Cmb{0}.Cmb{0}Name{1},'-') as name  "
        End If
        sql = String.Format(sql, iCmb, Lang)
        sql += SqlForm
        ' Joins approval rows whose cmbid equals the unit id. Load_DataOption matches this same
        ' cmbid column to person ids.
        If _OtLeave = "ot" Then
            sql &= String.Format(" left outer join TAM_ApproveCmb on PNM_Cmb{0}.cmb{0}id = TAM_ApproveCmb.cmbid ", iCmb)
            sql &= " left outer join TAM_ApproveGroup as g on TAM_ApproveCmb.groupid = g.groupid "
        ElseIf m_OtLeave = "leave" Then
            sql &= String.Format(" left outer join TAM_ApproveLeaveCmb on PNM_Cmb{0}.cmb{0}id = TAM_ApproveLeaveCmb.cmbid ", iCmb)
            sql &= " left outer join TAM_ApproveLeaveGroup as g on TAM_ApproveLeaveCmb.groupid = g.groupid "
        ElseIf m_OtLeave = "Welfare" Then
            sql &= String.Format(" left outer join TAM_ApproveWelfareCmb on PNM_Cmb{0}.cmb{0}id = TAM_ApproveWelfareCmb.cmbid ", iCmb)
            sql &= " left outer join TAM_ApproveWelfareGroup as g on TAM_ApproveWelfareCmb.groupid = g.groupid "
        ElseIf m_OtLeave = "allowance" Then
            sql &= String.Format(" left outer join TAM_ApproveAllowanceCmb on PNM_Cmb{0}.cmb{0}id = TAM_ApproveAllowanceCmb.cmbid ", iCmb)
            sql &= " left outer join TAM_ApproveAllowanceGroup as g on TAM_ApproveAllowanceCmb.groupid = g.groupid "
        ElseIf m_OtLeave = "trainning" Then
            sql &= String.Format(" left outer join TAM_ApproveTrainningCmb on PNM_Cmb{0}.cmb{0}id = TAM_ApproveTrainningCmb.cmbid ", iCmb)
            sql &= " left outer join TAM_ApproveTrainningGroup as g on TAM_ApproveTrainningCmb.groupid = g.groupid "
        ElseIf m_OtLeave = "allegro" Then
            sql &= String.Format(" left outer join TAM_ApproveAllegroCmb on PNM_Cmb{0}.cmb{0}id = TAM_ApproveAllegroCmb.cmbid ", iCmb)
            sql &= " left outer join TAM_ApproveAllegroGroup as g on TAM_ApproveAllegroCmb.groupid = g.groupid "
        ElseIf m_OtLeave = "fenlador" Then
            sql &= String.Format(" left outer join TAM_ApproveFenladorCmb on PNM_Cmb{0}.cmb{0}id = TAM_ApproveFenladorCmb.cmbid ", iCmb)
            sql &= " left outer join TAM_ApproveFenladorGroup as g on TAM_ApproveFenladorCmb.groupid = g.groupid "
        ElseIf m_OtLeave = "income" Then
            sql &= String.Format(" left outer join PRM_ApproveIncomeCmb on PNM_Cmb{0}.cmb{0}id = PRM_ApproveIncomeCmb.cmbid ", iCmb)
            sql &= " left outer join PRM_ApproveIncomeGroup as g on PRM_ApproveIncomeCmb.groupid = g.groupid "
        Else
            sql &= String.Format(" left outer join TAM_ApproveTimeInoutCmb on PNM_Cmb{0}.cmb{0}id = TAM_ApproveTimeInoutCmb.cmbid ", iCmb)
            sql &= " left outer join TAM_ApproveTimeInoutGroup as g on TAM_ApproveTimeInoutCmb.groupid = g.groupid "
        End If
        sql &= " where "
        ' Only units actually reached by a person of this company are listed.
        sql &= " PNM_Cmb" & iCmb & ".Cmb" & iCmb & "ID is not null and pnt_person.CompanyID=" & m_CompanyID
        If rdb_IDEmp.Checked Then

            ' With only one bound chosen, both ends take it, so that one unit is matched.
            sql &= " and PNM_Cmb{0}.Cmb{0}code between '{1}' and '{2}'"
            ' Codes come from the range combos' Text, with single quotes doubled for the SQL
            ' literal.
            sql = String.Format(sql, iCmb, Trim(If(mccS_Emp.Text & "" <> "", mccS_Emp.Text, mccE_Emp.Text) & "").Replace("'", "''"), Trim(If(mccE_Emp.Text & "" <> "", mccE_Emp.Text, mccS_Emp.Text) & "").Replace("'", "''"))
        End If

        da_.GetDataset(ds_Table, sql & String.Format(" order by PNM_Cmb{0}.Cmb{0}code", iCmb), "Person")

        Try
            ds_Table.Tables("Person").Columns.Add("dup", GetType(Integer))
        Catch ex As Exception

        End Try
        If CheckBox1.Checked Then
            '-เอาเฉพาะรายการที่ยังไม่ได้ตั้งค่า
            dv = New DataView(ds_Table.Tables("Person"))
            ' Rows whose group belongs to this company mark units that are already set up. Their
            ' ids are collected, and every row of those units is deleted.
            dv.RowFilter = "companyid = " & m_CompanyID
            dt = dv.ToTable(True, "companyid", "id")
            For Each row As DataRow In dt.Rows
                dbrows = ds_Table.Tables("Person").Select("id=" & Val(row("id") & ""))
                For i As Integer = 0 To dbrows.Length - 1
                    dbrows(i).Delete()
                Next
            Next
            ' AcceptChanges removes the deleted rows, so the next Select and ToTable no longer see
            ' them.
            ds_Table.Tables("Person").AcceptChanges()
            dv.RowFilter = ""
            ' A remaining unit can still appear several times, for example once with a null
            ' company and once with another company's group; only its first row is kept. With
            ' company 1, unit 5 seen with companyid 1 and with null loses both rows, while unit 8
            ' seen with companyid 2 and with null keeps one row.
            dv_p = dv.ToTable(True, "id")
            For Each row As DataRow In dv_p.Rows

                dbrows_p = ds_Table.Tables("Person").Select("id=" & Val(row("id") & ""))
                If dbrows_p.Count > 1 Then
                    For i As Integer = 1 To dbrows_p.Length - 1
                        dbrows_p(i).Delete()
                    Next
                End If

            Next
            ' Commits the second round of deletions before the table is bound.
            ds_Table.Tables("Person").AcceptChanges()
        Else
            '-เอาทั้งหมด
            Try
                ds_Table.Tables("PersonTemp").Clear()
            Catch ex As Exception

            End Try
            ' Checks that the grid query still carries groupcode as a column, since the merge
            ' below writes into it.
            If sql.IndexOf("groupcode,") = -1 Then
                Trace.Assert(True, "รูปแบบ sqlerror1")
                Trace.Assert(False, "รูปแบบ sqlerror2")
            End If
            ' This second query lists every assignment of a level-iCmb unit to a group of this
            ' company for the chosen approval type, one row per unit and group.
            sql = "SELECT  groupcode,PNM_Cmb{0}.Cmb{0}ID as id, PNM_Cmb{0}.Cmb{0}Code as code,  isnull(PNM_Cmb{0}.Cmb{0}Name{1},'-') as name  "
            sql = String.Format(sql, iCmb, Lang)
            If _OtLeave = "ot" Then
                sql &= String.Format(" FROM TAM_ApproveCmb left outer join PNM_Cmb{0} on TAM_ApproveCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join TAM_ApproveGroup as g on TAM_ApproveCmb.groupid = g.groupid Where g.companyid=" & m_CompanyID
            ElseIf m_OtLeave = "leave" Then
                sql &= String.Format(" FROM TAM_ApproveLeaveCmb left outer join PNM_Cmb{0} on TAM_ApproveLeaveCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join TAM_ApproveLeaveGroup as g on TAM_ApproveLeaveCmb.groupid = g.groupid Where g.companyid=" & m_CompanyID
            ElseIf m_OtLeave = "Welfare" Then
                sql &= String.Format(" FROM TAM_ApproveWelfareCmb left outer join PNM_Cmb{0} on TAM_ApproveWelfareCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join TAM_ApproveWelfareGroup as g on TAM_ApproveWelfareCmb.groupid = g.groupid Where g.companyid=" & m_CompanyID
            ElseIf m_OtLeave = "allowance" Then
                sql &= String.Format(" FROM TAM_ApproveAllowanceCmb left outer join PNM_Cmb{0} on TAM_ApproveAllowanceCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join TAM_ApproveAllowanceGroup as g on TAM_ApproveAllowanceCmb.groupid = g.groupid  Where g.companyid=" & m_CompanyID
            ElseIf m_OtLeave = "trainning" Then
                sql &= String.Format(" FROM TAM_ApproveTrainningCmb left outer join PNM_Cmb{0} on  TAM_ApproveTrainningCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join TAM_ApproveTrainningGroup as g on TAM_ApproveTrainningCmb.groupid = g.groupid  Where g.companyid=" & m_CompanyID
            ElseIf m_OtLeave = "allegro" Then
                sql &= String.Format(" FROM TAM_ApproveAllegroCmb left outer join PNM_Cmb{0} on  TAM_ApproveAllegroCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join TAM_ApproveAllegroGroup as g on TAM_ApproveAllegroCmb.groupid = g.groupid  Where g.companyid=" & m_CompanyID
            ElseIf m_OtLeave = "fenlador" Then
                sql &= String.Format(" FROM TAM_ApproveFenladorCmb left outer join PNM_Cmb{0} on  TAM_ApproveFenladorCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join TAM_ApproveFenladorGroup as g on TAM_ApproveFenladorCmb.groupid = g.groupid  Where g.companyid=" & m_CompanyID
            ElseIf m_OtLeave = "income" Then
                sql &= String.Format(" FROM PRM_ApproveIncomeCmb left outer join PNM_Cmb{0} on PRM_ApproveIncomeCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join PRM_ApproveIncomeGroup as g on PRM_ApproveIncomeCmb.groupid = g.groupid  Where g.companyid=" & m_CompanyID
            Else
                sql &= String.Format(" FROM TAM_ApproveTimeInoutCmb left outer join PNM_Cmb{0} on TAM_ApproveTimeInoutCmb.cmbid = PNM_Cmb{0}.cmb{0}id  ", iCmb)
                sql &= "left outer join TAM_ApproveTimeInoutGroup as g on TAM_ApproveTimeInoutCmb.groupid = g.groupid  Where g.companyid=" & m_CompanyID
            End If
            ' Lands in PersonTemp, so the Person rows already loaded stay intact for the merge.
            da_.GetDataset(ds_Table, sql, "PersonTemp")
            Try
                ds_Table.Tables("PersonTemp").Columns.Add("groupcode", GetType(String))
                ds_Table.Tables("PersonTemp").Columns.Add("dup", GetType(Integer))
            Catch ex As Exception

            End Try

            ' Merges assignments into the grid rows: each one adds 1 to dup and appends its group
            ' code. Unit 5 in groups G1 and G2 ends with dup 2 and groupcode "G1 ,G2". Unlike
            ' Load_DataOption, dup here counts groups, so 1 means exactly one group.
            For Each row As DataRow In ds_Table.Tables("PersonTemp").Rows
                dbrows = ds_Table.Tables("Person").Select("id=" & Val(row("id") & ""))
                For i As Integer = 0 To dbrows.Length - 1
                    dbrows(i)("dup") = Val(dbrows(i)("dup") & "") + 1
                    ' The separator is added only when a code is already present, so the first
                    ' code has none.
                    If dbrows(i)("groupcode") & "" <> "" Then dbrows(i)("groupcode") &= " ,"
                    dbrows(i)("groupcode") &= row("groupcode")
                Next
            Next
            ' Commits the merged values before the table is bound.
            ds_Table.Tables("Person").AcceptChanges()
        End If

        gexPerson.SetDataBinding(ds_Table, "Person")

    End Sub
    ''' <summary>
    ''' Builds the level picker table: IDs 1 to 6, each P_Name being the number, a dot and that
    ''' level's caption in the current language, e.g. ID 3 gets "3." &amp; Cmb(2). Tables.Add throws
    ''' if the DataSet already holds a table of that name, so this runs once per DataSet; it returns
    ''' the DataSet it was given.
    ''' </summary>
    Private Function TAM_SelectGroup(ByVal ds_Table As DataSet) As DataSet

        Dim row As DataRow
        Dim dt As New DataTable
        Dim iii As Int32
        Dim Cmb() As String = {L_Cmb1, L_Cmb2, L_Cmb3, L_Cmb4, L_Cmb5, L_Cmb6}

        If Lang = "E" Then Cmb = {L_Cmb1E, L_Cmb2E, L_Cmb3E, L_Cmb4E, L_Cmb5E, L_Cmb6E}


        dt.TableName = "TAM_SelectGroup"
        dt.Columns.Add(New DataColumn("ID", GetType(Integer)))
        dt.Columns.Add(New DataColumn("P_Name", GetType(String)))
        ds_Table.Tables.Add(dt)
        Try
            ds_Table.Tables("TAM_SelectGroup").Clear()
        Catch ex As Exception

        End Try

        For iii = 1 To 6
            row = ds_Table.Tables("TAM_SelectGroup").NewRow
            row("ID") = iii
            row("P_Name") = iii & "." & Cmb(iii - 1)
            ds_Table.Tables("TAM_SelectGroup").Rows.Add(row)
        Next
        Return ds_Table
    End Function
    ''' <summary>
    ''' Loads and binds the filter combos once at form load; which tables it loads depends on
    ''' employee or unit mode.
    ''' </summary>
    Private Sub Load_DataSelect()
        Dim sql As String
        Dim sqlCmb1 As String
        Dim sqlCmb2 As String
        Dim sqlCmb3 As String
        Dim sqlCmb4 As String
        Dim sqlCmb5 As String
        Dim sqlCmb6 As String

        ' User list for the rdbUser filter; the chosen ID_User is what Load_DataOption puts into
        ' the ADM_ckPerson subquery.
        sql = "SELECT id_user, username, GroupName FROM  ADM_GroupUser INNER JOIN  ADM_User ON ADM_GroupUser.ID_GrpouUser = ADM_User.ID_GroupUser  order by GroupName,username"
        da_.GetDataset(ds_Table, sql, "user")
        mccUser.SetDataBinding(ds_Table, "User")

        ' There is one picker query per level 1 to 6. Each is aliased to the same columns, ID,
        ' cmCode, cmName and CmCode_Name, so any CMn table can be bound to the same two combos.
        ' The English set reads the NameE columns instead of NameT.
        sqlCmb1 = " SELECT DISTINCT PNM_Cmb1.Cmb1ID as ID, PNM_Cmb1.Cmb1Code as cmCode, PNM_Cmb1.Cmb1NameT as cmName , PNM_Cmb1.Cmb1Code + ' ' +  PNM_Cmb1.Cmb1NameT as CmCode_Name  " & SqlForm
        sqlCmb2 = " SELECT DISTINCT PNM_Cmb2.Cmb2ID as ID, PNM_Cmb2.Cmb2Code as cmCode, PNM_Cmb2.Cmb2NameT as cmName , PNM_Cmb2.Cmb2Code + ' ' +  PNM_Cmb2.Cmb2NameT as CmCode_Name  " & SqlForm
        sqlCmb3 = " SELECT DISTINCT PNM_Cmb3.Cmb3ID as ID, PNM_Cmb3.Cmb3Code as cmCode, PNM_Cmb3.Cmb3NameT as cmName , PNM_Cmb3.Cmb3Code + ' ' +  PNM_Cmb3.Cmb3NameT as CmCode_Name   " & SqlForm
        sqlCmb4 = " SELECT DISTINCT PNM_Cmb4.Cmb4ID as ID, PNM_Cmb4.Cmb4Code as cmCode, PNM_Cmb4.Cmb4NameT as cmName , PNM_Cmb4.Cmb4Code + ' ' +  PNM_Cmb4.Cmb4NameT as CmCode_Name   " & SqlForm
        sqlCmb5 = " SELECT DISTINCT PNM_Cmb5.Cmb5ID as ID, PNM_Cmb5.Cmb5Code as cmCode, PNM_Cmb5.Cmb5NameT as cmName , PNM_Cmb5.Cmb5Code + ' ' +  PNM_Cmb5.Cmb5NameT as CmCode_Name   " & SqlForm
        sqlCmb6 = " SELECT DISTINCT PNM_Cmb6.Cmb6ID as ID, PNM_Cmb6.Cmb6Code as cmCode, PNM_Cmb6.Cmb6NameT as cmName , PNM_Cmb6.Cmb6Code + ' ' +  PNM_Cmb6.Cmb6NameT as CmCode_Name   " & SqlForm

        If Lang = "E" Then
            sqlCmb1 = " SELECT DISTINCT PNM_Cmb1.Cmb1ID as ID, PNM_Cmb1.Cmb1Code as cmCode, isnull(PNM_Cmb1.Cmb1NameE,'-') as cmName , PNM_Cmb1.Cmb1Code + ' ' +  PNM_Cmb1.Cmb1NameE as CmCode_Name  " & SqlForm
            sqlCmb2 = " SELECT DISTINCT PNM_Cmb2.Cmb2ID as ID, PNM_Cmb2.Cmb2Code as cmCode, isnull(PNM_Cmb2.Cmb2NameE,'-') as cmName , PNM_Cmb2.Cmb2Code + ' ' +  PNM_Cmb2.Cmb2NameE as CmCode_Name  " & SqlForm
            sqlCmb3 = " SELECT DISTINCT PNM_Cmb3.Cmb3ID as ID, PNM_Cmb3.Cmb3Code as cmCode, isnull(PNM_Cmb3.Cmb3NameE,'-') as cmName , PNM_Cmb3.Cmb3Code + ' ' +  PNM_Cmb3.Cmb3NameE as CmCode_Name   " & SqlForm
            sqlCmb4 = " SELECT DISTINCT PNM_Cmb4.Cmb4ID as ID, PNM_Cmb4.Cmb4Code as cmCode, isnull(PNM_Cmb4.Cmb4NameE,'-') as cmName , PNM_Cmb4.Cmb4Code + ' ' +  PNM_Cmb4.Cmb4NameE as CmCode_Name   " & SqlForm
            sqlCmb5 = " SELECT DISTINCT PNM_Cmb5.Cmb5ID as ID, PNM_Cmb5.Cmb5Code as cmCode, isnull(PNM_Cmb5.Cmb5NameE,'-') as cmName , PNM_Cmb5.Cmb5Code + ' ' +  PNM_Cmb5.Cmb5NameE as CmCode_Name   " & SqlForm
            sqlCmb6 = " SELECT DISTINCT PNM_Cmb6.Cmb6ID as ID, PNM_Cmb6.Cmb6Code as cmCode, isnull(PNM_Cmb6.Cmb6NameE,'-') as cmName , PNM_Cmb6.Cmb6Code + ' ' +  PNM_Cmb6.Cmb6NameE as CmCode_Name   " & SqlForm
        End If

        ' Employee mode: the range combos get person codes, and CM1 to CM6 are all loaded now so
        ' mcc_SelectGroup_CloseUp can switch the group combos without running a query.
        If iCmb = 7 OrElse iCmb = 11 Then

            sql = "SELECT PNT_Person.PersonID ,PNT_Person.PersonCode " & SqlForm & L_Wh & " Order by PNT_Person.PersonCode"

            da_.GetDataset(ds_Table, sql, "Rdb_IDEmp")
            mccS_Emp.SetDataBinding(ds_Table, "Rdb_IDEmp")
            mccE_Emp.SetDataBinding(ds_Table, "Rdb_IDEmp")

            sql = sqlCmb1 & L_Wh
            da_.GetDataset(ds_Table, sql, "CM1")
            mccS_Cm1.SetDataBinding(ds_Table, "CM1")
            mccE_Cm1.SetDataBinding(ds_Table, "CM1")

            sql = sqlCmb2 & L_Wh
            da_.GetDataset(ds_Table, sql, "CM2")
            sql = sqlCmb3 & L_Wh
            da_.GetDataset(ds_Table, sql, "CM3")
            sql = sqlCmb4 & L_Wh
            da_.GetDataset(ds_Table, sql, "CM4")
            sql = sqlCmb5 & L_Wh
            da_.GetDataset(ds_Table, sql, "CM5")
            sql = sqlCmb6 & L_Wh
            da_.GetDataset(ds_Table, sql, "CM6")

            TAM_SelectGroup(ds_Table)
            mcc_SelectGroup.SetDataBinding(ds_Table, "TAM_SelectGroup")

        Else

            ' Unit mode: the range combos list units of level iCmb, aliased to personid,
            ' personcode and personname; Load_Data reads their Text as the unit code.
            sql = " SELECT DISTINCT PNM_Cmb{0}.Cmb{0}ID as personid, PNM_Cmb{0}.Cmb{0}Code as personcode, isnull(PNM_Cmb{0}.Cmb{0}Code,'-') + ' ' +  isnull(PNM_Cmb{0}.Cmb{0}Name{1},'-') as personname "
            sql = String.Format(sql, iCmb, Lang)
            sql += SqlForm & L_Wh
            da_.GetDataset(ds_Table, sql, "Rdb_IDEmp")
            mccS_Emp.SetDataBinding(ds_Table, "Rdb_IDEmp")
            mccE_Emp.SetDataBinding(ds_Table, "Rdb_IDEmp")

        End If

    End Sub

    ''' <summary>
    ''' Closes without copying; m_Person keeps whatever it already held, which is Nothing if Button1
    ''' never ran.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds m_Person from the grid's checked rows, then closes the form whether or not the copy
    ''' succeeded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            If Not _DtPerson Is Nothing Then
                _DtPerson.Dispose()
                _DtPerson = Nothing
            End If
            ' Clone copies only the columns, dup and groupcode included, so the imported rows keep
            ' all their values.
            _DtPerson = ds_Table.Tables("Person").Clone()

            ' Only rows checked in the grid are copied; any exception leaves the table as built so
            ' far, and the form still closes.
            For Each i_ As Janus.Windows.GridEX.GridEXRow In gexPerson.GetCheckedRows()
                Dim dr As DataRowView = CType(i_.DataRow, DataRowView)
                _DtPerson.ImportRow(dr.Row)
            Next
        Catch ex As Exception

        End Try

        Me.Close()
    End Sub
    ''' <summary>
    ''' Picking a level checks the group filter, clears both bounds and rebinds them to that level's
    ''' CMn table. No reload happens here; it comes when a bound combo closes.
    ''' </summary>
    Private Sub mcc_SelectGroup_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mcc_SelectGroup.CloseUp
        rdb_Cm1.Checked = True
        If mcc_SelectGroup.Text = "" Then
            Exit Sub
        Else
            If mcc_SelectGroup.Value > 0 Then
                mccS_Cm1.Text = ""
                mccE_Cm1.Text = ""
                mccS_Cm1.DataBindings.Clear()
                mccE_Cm1.DataBindings.Clear()
                mccS_Cm1.SetDataBinding(ds_Table, "CM" & mcc_SelectGroup.Value)
                mccE_Cm1.SetDataBinding(ds_Table, "CM" & mcc_SelectGroup.Value)

            End If
        End If
    End Sub
End Class
