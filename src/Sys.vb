' Holds application-wide state that many forms share: login identity, language flag, connection
' strings, combo label texts and permission flags. It also has helpers that check a data-bound
' combo and set up a 13-button toolbar. ChkJCombo checks the combo's text against its bound table.
' ToolsBarADE turns a screen mode into an enable pattern and passes it to SetToolsBar, which
' applies the MenuADD/MenuEDIT/MenuDEL overrides and sets Thai or English captions from Lang.
' Option Compare Text makes string tests such as Lang = "T" and MenuADD = "N" ignore case.
Option Compare Text
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports Tiger.GenJSpreadSheet
Imports Tiger.GenJCombo
''' <summary>
''' Result of ChkJCombo: Empty for blank text when blanks are not allowed, NotList when no row
''' matches the text, Complete otherwise.
''' </summary>
Public Enum Enm_JCombo As Byte
    Empty = 0
    NotList = 1
    Complete = 2
End Enum

Public Module Sys

    Public adoConn As Byte
    Public AppName As String
    Private _LoginUser As String

    Public Property LoginUser() As String
        Get
            Return _LoginUser
        End Get
        Set(ByVal Value As String)
            _LoginUser = Value
        End Set
    End Property

    Private _LoginUserID As String

    Public Property LoginUserID() As Object
        Get
            Return _LoginUserID
        End Get
        Set(ByVal Value As Object)
            _LoginUserID = Value
        End Set
    End Property
    Public sycon As String
    Public cmdsqlStr As String
    Public cExecute As connExecute

    Public Lang As String
    Private _sqlcon As String

    Public Property sqlcon() As String
        Get
            Return _sqlcon
        End Get
        Set(ByVal Value As String)
            _sqlcon = Value
        End Set
    End Property

    Private _TypeCaseProcess As Integer

    ''' <summary>
    ''' The enum value is kept in an Integer field, so the getter and setter convert between the
    ''' enum and its underlying number.
    ''' </summary>
    Public Property TypeCaseProcess() As TypeCaseProcess
        Get
            Return _TypeCaseProcess
        End Get
        Set(ByVal Value As TypeCaseProcess)
            _TypeCaseProcess = Value

        End Set
    End Property

    Private _TypeCaseProcessชุดเล็ก As Integer

    Public Property TypeCaseProcessชุดเล็ก() As E_TigerTypeCase
        Get
            Return _TypeCaseProcessชุดเล็ก
        End Get
        Set(ByVal Value As E_TigerTypeCase)
            _TypeCaseProcessชุดเล็ก = Value
        End Set
    End Property

    Public Ck_TypeProgram_Eco As Integer = Nothing

    'Language 
    Public L_Cmb1 As String
    Public L_Cmb2 As String
    Public L_Cmb3 As String
    Public L_Cmb4 As String
    Public L_Cmb5 As String
    Public L_Cmb6 As String
    '
    Public L_Cmb1E As String
    Public L_Cmb2E As String
    Public L_Cmb3E As String
    Public L_Cmb4E As String
    Public L_Cmb5E As String
    Public L_Cmb6E As String

    Private _Wh As String

    Public Property L_Wh() As String
        Get
            Return _Wh
        End Get
        Set(ByVal Value As String)
            _Wh = Value
        End Set
    End Property

    ''' <summary>
    ''' FROM clause starting with a space, so it can be appended straight after a select list.
    ''' Position and the six combo tables use LEFT JOIN, so persons without those IDs are still
    ''' returned. PNM_Initial uses INNER JOIN, so persons whose InitialID has no match are dropped.
    ''' </summary>
    Public SqlForm As String = " FROM PNT_Person Left JOIN " & _
            "PNM_Position " & _
            "ON PNT_Person.PositionID = PNM_Position.PositionID Left JOIN " & _
            " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID Left JOIN " & _
            "PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID Left JOIN " & _
            "PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID Left JOIN " & _
            "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Left JOIN " & _
            "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID Left JOIN " & _
            "PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID INNER JOIN " & _
            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID "


    ''' <summary>
    ''' MCC is late-bound and must expose Text, Focus, DataSource (holding a tables collection),
    ''' DataMember and DisplayMember. Text that is blank after trimming gives Complete when
    ''' AllowNull is set; otherwise the combo gets focus and Empty is returned.
    ''' </summary>
    Public Function ChkJCombo(ByVal MCC As Object, ByVal AllowNull As Boolean) As Enm_JCombo
        If MCC.Text.Trim.ToString = String.Empty Then
            If AllowNull = True Then
                ChkJCombo = Enm_JCombo.Complete
            Else
                MCC.Focus()
                ChkJCombo = Enm_JCombo.Empty
            End If
        Else
            Dim tbl As DataTable
            Dim Rows As DataRow()
            Dim ZText As String
            ' Looks up the bound table by DataMember, then searches its DisplayMember column for a
            ' row equal to the untrimmed text.
            tbl = MCC.DataSource.tables(MCC.DataMember)
            Rows = Nothing
            ZText = MCC.Text.Tostring
            ' Single quotes are doubled so a value like O'Neil becomes 'O''Neil' inside the filter
            ' expression.
            Rows = tbl.Select(MCC.DisplayMember & "='" & ZText.Replace("'", "''") & "'")
            Try
                ' With no match, focus goes back to the combo so the user can correct the entry
                ' before continuing.
                If Rows.Length = 0 Then
                    MCC.Focus()
                    ChkJCombo = Enm_JCombo.NotList
                Else
                    ChkJCombo = Enm_JCombo.Complete
                End If
            Catch ex As Exception
            Finally
                tbl = Nothing
                Rows = Nothing
            End Try
        End If
    End Function
    ''' <summary>
    ''' Permission flags: the value "N" forces the Add, Edit or Delete button off, whatever the mode
    ''' asks for.
    ''' </summary>
    Public MenuADD As String = ""
    Public MenuEDIT As String = ""
    Public MenuDEL As String = ""
    '*** mode = ADD/EDIT/Not(No auth)
    Public Sub SetToolsBar(ByVal tlb As ToolBar, ByVal A1 As Boolean, ByVal A2 As Boolean, ByVal A3 As Boolean, ByVal A4 As Boolean, ByVal A5 As Boolean, ByVal A6 As Boolean, ByVal A7 As Boolean, ByVal A8 As Boolean, ByVal A9 As Boolean, ByVal A10 As Boolean, ByVal A11 As Boolean, ByVal A12 As Boolean, ByVal A13 As Boolean)

        ' A1..A13 map in order to Buttons(0)..Buttons(12), so the toolbar needs at least 13
        ' buttons. Each permission check comes after its assignment so that an "N" flag overrides
        ' the requested state.
        tlb.Buttons(0).Enabled = A1
        If MenuADD = "N" Then
            tlb.Buttons(0).Enabled = False
        End If
        tlb.Buttons(1).Enabled = A2
        If MenuEDIT = "N" Then

            tlb.Buttons(1).Enabled = False
        End If
        tlb.Buttons(2).Enabled = A3
        If MenuDEL = "N" Then

            tlb.Buttons(2).Enabled = False
        End If

        tlb.Buttons(3).Enabled = A4
        tlb.Buttons(4).Enabled = A5
        tlb.Buttons(5).Enabled = A6
        tlb.Buttons(6).Enabled = A7
        tlb.Buttons(7).Enabled = A8
        tlb.Buttons(8).Enabled = A9
        tlb.Buttons(9).Enabled = A10
        tlb.Buttons(10).Enabled = A11
        tlb.Buttons(11).Enabled = A12
        tlb.Buttons(12).Enabled = A13


        ' Lang "T" picks Thai captions and any other value picks English; buttons 10 and 11 always
        ' get empty text.
        tlb.Buttons(0).ToolTipText = IIf(Lang = "T", "เพิ่ม", "Add")
        tlb.Buttons(1).ToolTipText = IIf(Lang = "T", "แก้ไข", "Edit")
        tlb.Buttons(2).ToolTipText = IIf(Lang = "T", "ลบ", "Delete")
        tlb.Buttons(3).ToolTipText = IIf(Lang = "T", "บันทึก", "Save")
        tlb.Buttons(4).ToolTipText = IIf(Lang = "T", "ยกเลิก", "Cancel")
        tlb.Buttons(5).ToolTipText = IIf(Lang = "T", "แรก", "First")
        tlb.Buttons(6).ToolTipText = IIf(Lang = "T", "ก่อนหน้า", "Prev")
        tlb.Buttons(7).ToolTipText = IIf(Lang = "T", "ต่อไป", "Next")
        tlb.Buttons(8).ToolTipText = IIf(Lang = "T", "ท้ายสุด", "Last")
        tlb.Buttons(9).ToolTipText = IIf(Lang = "T", "ค้นหา", "Search")
        tlb.Buttons(10).ToolTipText = ""
        tlb.Buttons(11).ToolTipText = ""
        tlb.Buttons(12).ToolTipText = IIf(Lang = "T", "ออก", "Close")

        tlb.Buttons(0).Text = IIf(Lang = "T", "เพิ่ม", "Add")
        tlb.Buttons(1).Text = IIf(Lang = "T", "แก้ไข", "Edit")
        tlb.Buttons(2).Text = IIf(Lang = "T", "ลบ", "Delete")
        tlb.Buttons(3).Text = IIf(Lang = "T", "บันทึก", "Save")
        tlb.Buttons(4).Text = IIf(Lang = "T", "ยกเลิก", "Cancel")
        tlb.Buttons(5).Text = IIf(Lang = "T", "แรก", "First")
        tlb.Buttons(6).Text = IIf(Lang = "T", "ก่อนหน้า", "Prev")
        tlb.Buttons(7).Text = IIf(Lang = "T", "ต่อไป", "Next")
        tlb.Buttons(8).Text = IIf(Lang = "T", "ท้ายสุด", "Last")
        tlb.Buttons(9).Text = IIf(Lang = "T", "ค้นหา", "Search")
        tlb.Buttons(10).Text = ""
        tlb.Buttons(11).Text = ""
        tlb.Buttons(12).Text = IIf(Lang = "T", "ออก", "Close")

    End Sub

    ''' <summary>
    ''' Maps a screen mode to an enable pattern. Search enables only Save and Cancel. Edit enables
    ''' Edit, buttons 5 to 10 and Close. DisplayByNo enables Add, Edit, Delete, buttons 5 to 10 and
    ''' Close. Defalt enables Add and Close, and Standard enables only Close. Any other mode leaves
    ''' the toolbar unchanged.
    ''' </summary>
    Public Sub ToolsBarADE(ByVal tlb As ToolBar, ByVal stCase As mDBType)

        Select Case stCase

            Case mDBType.Search
                SetToolsBar(tlb, False, False, False, True, True, False, False, False, False, False, False, False, False)
            Case mDBType.Add
                ' Add mode: Save, Cancel and buttons 5 to 10 are on, while button 11 and Close
                ' (12) are off.
                SetToolsBar(tlb, False, False, False, True, True, True, True, True, True, True, True, False, False)
            Case mDBType.Edit
                SetToolsBar(tlb, False, True, False, False, False, True, True, True, True, True, True, False, True)

            Case mDBType.DisplayByNo
                SetToolsBar(tlb, True, True, True, False, False, True, True, True, True, True, True, False, True)
            Case mDBType.Defalt
                SetToolsBar(tlb, True, False, False, False, False, False, False, False, False, False, False, False, True)
            Case mDBType.Standard
                SetToolsBar(tlb, False, False, False, False, False, False, False, False, False, False, False, False, True)

        End Select
    End Sub

End Module
