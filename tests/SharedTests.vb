Imports System.Reflection

''' <summary>
''' The shared classes: PasswordPolicy, ConnLoadTableMaster, Msg and the Sys helpers.
''' </summary>
Public Class SharedTests

    ''' <summary>
    ''' Sets the private shared _Instance field to Nothing by reflection, so the next shared
    ''' PasswordPolicy call does not reuse what an earlier call kept there.
    ''' </summary>
    Private Shared Sub ForgetCachedPolicy()
        GetType(PasswordPolicy).GetField("_Instance", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub PasswordPolicyIsReadSavedAndApplied()
        Ui.Run(Sub()
                   ' The stored policy starts at 8 characters, 90 days, admin delete allowed and
                   ' an LDAP path. Save writes the changes, and a new instance reads 6 and False
                   ' back.
                   Dim p As New PasswordPolicy
                   Assert.Equal(8, CInt(p.PasswordStrongChar))
                   Assert.Equal(90, CInt(p.PasswordExpireDay))
                   Assert.True(p.AdminCanDeleteApproveOT)
                   Assert.Equal("LDAP://example.local", p.LdapPath_VelnoRio)
                   p.PasswordStrongChar = 6
                   p.AdminCanDeleteApproveOT = False
                   PasswordPolicy.Save(p)
                   Dim again As New PasswordPolicy
                   Assert.Equal(6, CInt(again.PasswordStrongChar))
                   Assert.False(again.AdminCanDeleteApproveOT)
                   Assert.True(again.PasswordStrong)

                   ForgetCachedPolicy()
                   ' With a minimum of 6, the 5-character "a#b!c" fails, "abcdefgh_" fails despite
                   ' its length, and " ab#cd!e " passes.
                   Assert.False(PasswordPolicy.IsStrongPassword("a#b!c"))
                   Assert.False(PasswordPolicy.IsStrongPassword("abcdefgh_"))
                   Assert.True(PasswordPolicy.IsStrongPassword(" ab#cd!e "))
                   ' Saving a minimum of 4 makes "a#b!c" pass without clearing the cached policy.
                   again.PasswordStrongChar = 4
                   PasswordPolicy.Save(again)
                   Assert.True(PasswordPolicy.IsStrongPassword("a#b!c"))
                   ' While the connection points at a missing database, IsStrongPassword must
                   ' return without throwing. After the connection is restored, "a" is still
                   ' refused.
                   Dim db = Sys.sqlcon
                   Sys.sqlcon = "Data Source=/nonexistent/approve.db"
                   ForgetCachedPolicy()
                   PasswordPolicy.IsStrongPassword("a")
                   Sys.sqlcon = db
                   Assert.False(PasswordPolicy.IsStrongPassword("a"))
                   ' Turning PasswordStrong off in the table and dropping the cache lets even an
                   ' empty password pass.
                   Ui.Scalar("update TAM_ConfigProgramTime set PasswordStrong = 0")
                   ForgetCachedPolicy()
                   Assert.True(PasswordPolicy.IsStrongPassword(""))
               End Sub)
    End Sub

    <Fact>
    Public Sub MasterTablesAreReloadedNotDoubled()
        Ui.Run(Sub()
                   Dim ds As New DataSet
                   Dim m As New ConnLoadTableMaster
                   ' Loading COM_Company twice into one DataSet leaves its 2 rows, not 4, so a
                   ' load replaces the table's rows instead of appending.
                   m.COM_Company(ds, New Mydata(0, ""))
                   m.COM_Company(ds, New Mydata(0, ""))
                   Assert.Equal(2, ds.Tables("COM_Company").Rows.Count)
                   m.PNM_Cmb3(ds, New Mydata(0, ""))
                   Assert.Equal("ส่วนบัญชี", ds.Tables("PNM_Cmb3").Rows(0)("Cmb3NameT"))
                   m.ADM_User(ds, New Mydata(0, ""))
                   Assert.Equal(2, ds.Tables("ADM_User").Rows.Count)
               End Sub)
    End Sub

    ''' <summary>
    ''' Builds 13 plain buttons, the count ToolsBarADE works on.
    ''' </summary>
    Private Shared Function Bar() As Tiger.ToolBar
        Dim t As New Tiger.ToolBar
        For i As Integer = 1 To 13
            t.Buttons.Add(New ToolBarButton)
        Next
        Return t
    End Function

    <Fact>
    Public Sub ToolbarModesRightsAndCaptions()
        Ui.Run(Sub()
                   Dim t = Bar()
                   ' DisplayByNo turns on every button except indexes 3, 4 and 11, and sets Thai
                   ' text. Search turns on only 3 and 4.
                   Sys.ToolsBarADE(t, mDBType.DisplayByNo)
                   Assert.Equal({True, True, True, False, False, True, True, True, True, True, True, False, True},
                                t.Buttons.Cast(Of ToolBarButton).Select(Function(b) b.Enabled).ToArray)
                   Assert.Equal("เพิ่ม", t.Buttons(0).Text)
                   Sys.ToolsBarADE(t, mDBType.Search)
                   Assert.Equal({3, 4}, Enumerable.Range(0, 13).Where(Function(i) t.Buttons(i).Enabled).ToArray)
                   ' With MenuDEL "N", index 2 stays off in both DisplayByNo and NORMAL. Lang "E"
                   ' switches texts and tooltips to English.
                   Sys.MenuDEL = "N"
                   Sys.Lang = "E"
                   Sys.ToolsBarADE(t, mDBType.DisplayByNo)
                   Assert.False(t.Buttons(2).Enabled)
                   Assert.True(t.Buttons(1).Enabled)
                   Assert.Equal("Add", t.Buttons(0).Text)
                   Assert.Equal("Close", t.Buttons(12).ToolTipText)
                   Sys.ToolsBarADE(t, mDBType.NORMAL)
                   Assert.False(t.Buttons(2).Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ComboTextIsCheckedAgainstItsList()
        Ui.Run(Sub()
                   Dim ds As New DataSet
                   Dim da As New Mydata(0, "")
                   da.GetDataset(ds, "select PersonID, PersonCode from PNT_Person", "pnt_person")
                   Dim c As New Janus.Windows.GridEX.EditControls.MultiColumnCombo With {.DisplayMember = "PersonCode", .ValueMember = "PersonID"}
                   Dim host As New Form
                   host.Controls.Add(c)
                   c.SetDataBinding(ds, "pnt_person")
                   ' For blank text, True gives Complete and False gives Empty; a code not in the
                   ' list (X999) gives NotList. E101 is Complete and sets Value to its id, 101.
                   Assert.Equal(Enm_JCombo.Complete, Sys.ChkJCombo(c, True))
                   Assert.Equal(Enm_JCombo.Empty, Sys.ChkJCombo(c, False))
                   c.Text = "X999"
                   Assert.Equal(Enm_JCombo.NotList, Sys.ChkJCombo(c, True))
                   c.Text = "E101"
                   Assert.Equal(Enm_JCombo.Complete, Sys.ChkJCombo(c, False))
                   Assert.Equal(101, CInt(c.Value))
               End Sub)
    End Sub

    <Fact>
    Public Sub TextsFollowTheLanguageAndSetCtrlRebindsTaggedColumns()
        Ui.Run(Sub()
                   ' In Thai, GetText returns the key as given. In English it maps known keys and
                   ' returns unknown ones (ไม่มี) unchanged. The default member fills the group
                   ' name into the delete question.
                   Sys.Lang = "T"
                   Assert.Equal("ใกล้เคียง", New Msg().GetText("ใกล้เคียง"))
                   Sys.Lang = "E"
                   Dim m As New Msg
                   Assert.Equal("Nearby", m.GetText("ใกล้เคียง"))
                   Assert.Equal("ไม่มี", m.GetText("ไม่มี"))
                   Assert.Equal("Change Holiday", m.สับเปลี่ยนวันหยุด)
                   Assert.Equal("Leave with pay", m.ลาไม่หักเงิน)
                   Assert.Equal("Do you want to deleted G1 ?", m("G1"))

                   Dim form As New Form With {.Text = "ตรงเงื่อนไข"}
                   Dim button As New Button With {.Text = "Copy รายการที่เลือกไปยัง"}
                   Dim grid As New Janus.Windows.GridEX.GridEX
                   ' The layout strings give columns tags such as "Name,nameE", and one column
                   ' gets a dropdown named people.
                   grid.DesignTimeLayout = New Janus.Windows.GridEX.GridEXLayout With {.LayoutString = "column name|name|ชื่อ|100|tag=Name,nameE" & vbLf & "column code|code|ใกล้เคียง|50" & vbLf &
                       "dropdown people|PersonID|FnameT" & vbLf & "column person|personid1|ผู้อนุมัติ|80|tag=FnameE|dropdown=people"}
                   form.Controls.Add(button)
                   form.Controls.Add(grid)
                   ' Adds a dropdown column with tag LnameE after the layout is loaded.
                   grid.RootTable.Columns("person").DropDown.Columns.Add(New Janus.Windows.GridEX.GridEXColumn With {.Key = "last", .DataMember = "LnameT", .Tag = "LnameE"})
                   ' SetCtrl translates the form, button and column captions. It also switches a
                   ' column's DataMember to the English field from its tag: "Name,nameE" gives
                   ' caption Name with nameE, and the dropdown column moves to LnameE.
                   m.SetCtrl(form)
                   Assert.Equal("Whole word", form.Text)
                   Assert.Equal("Copy to", button.Text)
                   Assert.Equal("Name", grid.RootTable.Columns("name").Caption)
                   Assert.Equal("nameE", grid.RootTable.Columns("name").DataMember)
                   Assert.Equal("Nearby", grid.RootTable.Columns("code").Caption)
                   Assert.Equal("LnameE", grid.RootTable.Columns("person").DropDown.Columns("last").DataMember)
               End Sub)
    End Sub

End Class
