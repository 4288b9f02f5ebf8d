''' <summary>
''' Holds the password and approval policy read from TAM_ConfigProgramTime. One cached copy backs
''' IsStrongPassword, and Save writes a given copy back to the table and drops the cached one.
''' </summary>
Public Class PasswordPolicy

#Region "Private Members"

    ''' <summary>
    ''' Loads the single row of password and approval settings from TAM_ConfigProgramTime into a
    ''' policy object, keeps a shared copy for IsStrongPassword, and writes an edited copy back with
    ''' Save. The constructor does the whole read, while Instance fills the cache in _Instance
    ''' lazily. Save clears that cache, so the next strength check after a save reads the table
    ''' again. Save accepts any instance, so a copy built with New and then edited can be written
    ''' without touching the cached one.
    ''' </summary>
    Private Shared _Instance As PasswordPolicy
    ''' <summary>
    ''' Set only when the connection, the query and the column reads finish without an uncaught
    ''' exception. Instance rebuilds the cache while this is False.
    ''' </summary>
    Private _Loaded As Boolean = False
    Private _PasswordExpire As Boolean = False
    Private _PasswordExpireWeb As Boolean = False
    ''' <summary>
    ''' Byte-typed limits hold 0 to 255. A stored value outside that range fails conversion in the
    ''' constructor and leaves the field at 0.
    ''' </summary>
    Private _PasswordExpireDay As Byte
    Private _PasswordStrong As Boolean = False
    Private _PasswordStrongWeb As Boolean = False
    Private _PasswordNotDuplicate As Boolean
    Private _PasswordStrongChar As Byte
    Private _PasswordStrongSpecialChar As Byte
    Private _PasswordLock As Boolean = False
    Private _PasswordGenerateBy As Integer
    Private _PasswordLockTime As Byte
    Private _chkPasswordHistory As Boolean = False
    Private _PasswordHistoryTotal As Integer
    Private _PasswordHistoryMinDay As Integer

    Private _PasswordLockTime_Web As Byte
    Private _AdminCanDeleteApproveInOut As Boolean = False
    Private _AdminCanDeleteApproveOT As Boolean = False
    Private _LdapPath_VelnoRio As String = ""
    Private _AdminCanEditApproveOT As Boolean = False
    Private _AdminCanAddOtForEmployee As Boolean = False
    Private _AdminCanAddLeaveForEmployee As Boolean = False
    Private _TrainingCareerPath As Boolean = False


#End Region

    ''' <summary>
    ''' Public, so a caller can build a fresh copy straight from the table that is independent of
    ''' the cache.
    ''' </summary>
    Public Sub New()

        Try
            Using conn As New connExecute
                Using dr As IDataReader = conn.ExecuteReader("select * from TAM_ConfigProgramTime")
                    Dim dc As IDataRecord
                    ' The return value of Read is not checked. With an empty table, every column
                    ' access below throws and is swallowed, which leaves all fields at their
                    ' defaults while _Loaded still becomes True.
                    dr.Read()
                    dc = dr
                    ' Each column has its own Try. A missing column, a NULL, or a value that
                    ' cannot convert to the property type leaves only that one setting at its
                    ' field default instead of stopping the whole load.
                    Try
                        ' A NULL here fails the String conversion and keeps the initial "", so a
                        ' loaded policy never hands Nothing to the Trim in Save.
                        Me.LdapPath_VelnoRio = dc("LdapPath_VelnoRio")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.AdminCanDeleteApproveOT = dc("AdminCanDeleteApproveOT")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.AdminCanDeleteApproveInOut = dc("AdminCanDeleteApproveInOut")
                    Catch ex As Exception
                    End Try

                    Try
                        Me.AdminCanEditApproveOT = dc("AdminCanEditApproveOT")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.AdminCanAddLeaveForEmployee = dc("AdminCanAddLeaveForEmployee")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.AdminCanAddOtForEmployee = dc("AdminCanAddOtForEmployee")
                    Catch ex As Exception
                    End Try

                    Try
                        Me.PasswordExpire = dc("PasswordExpire")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.PasswordExpireWeb = dc("PasswordExpireWeb")
                    Catch ex As Exception

                    End Try


                    Try
                        ' For example, a stored 300 overflows Byte, and the Catch keeps
                        ' PasswordExpireDay at 0.
                        Me.PasswordExpireDay = dc("PasswordExpireDay")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.PasswordStrong = dc("PasswordStrong")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.PasswordStrongWeb = dc("PasswordStrongWeb")
                    Catch ex As Exception

                    End Try

                    Try
                        Me.PasswordStrongChar = dc("PasswordStrongChar")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.PasswordStrongSpecialChar = dc("PasswordStrongSpecialChar")
                    Catch ex As Exception
                    End Try

                    Try
                        Me.PasswordLock = dc("PasswordLock")
                    Catch ex As Exception
                    End Try
                    Try
                        Me.PasswordNotDuplicate = dc("PasswordNotDuplicate")
                    Catch ex As Exception
                    End Try

                    Try
                        Me.PasswordLockTime = dc("PasswordLockTime")
                    Catch ex As Exception
                    End Try

                    Try
                        Me.PasswordLockTime_Web = dc("PasswordLockTime_Web")
                    Catch ex As Exception
                    End Try


                    Try
                        Me.PasswordGenerateBy = dc("PasswordGenerateBy")
                    Catch ex As Exception
                        ' The reset value matches the field's default, so a failed read ends the
                        ' same as a read that never ran.
                        Me.PasswordGenerateBy = 0
                    End Try
                    Try
                        Me.TrainingCareerPath = dc("TrainingCareerPath")
                    Catch ex As Exception
                        Me.TrainingCareerPath = False
                    End Try

                    Try
                        Me.chkPasswordHistory = dc("chkPasswordHistory")
                    Catch ex As Exception
                    End Try

                    Try
                        Me.PasswordHistoryTotal = dc("PasswordHistoryTotal")
                    Catch ex As Exception
                    End Try

                    Try
                        Me.PasswordHistoryMinDay = dc("PasswordHistoryMinDay")
                    Catch ex As Exception
                    End Try
                End Using
            End Using
            ' An exception from opening the connection or running the query skips this line, and
            ' the outer Catch swallows it. The object then comes back unloaded with default
            ' values, and Instance will retry on its next call.
            _Loaded = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The policy is created on first use and then kept until Save writes a new one. A copy whose
    ''' query failed is not kept, so the next use reads the table again.
    ''' </summary>
    Private Shared Function Instance() As PasswordPolicy
        If _Instance Is Nothing OrElse Not _Instance._Loaded Then
            _Instance = New PasswordPolicy
        End If
        Return _Instance

    End Function

#Region "Public Properties Of Password Policy"

    Public Property PasswordExpire() As Boolean
        Get
            Return _PasswordExpire
        End Get
        Set(ByVal value As Boolean)
            _PasswordExpire = value
        End Set
    End Property
    Public Property PasswordExpireWeb() As Boolean
        Get
            Return _PasswordExpireWeb
        End Get
        Set(ByVal value As Boolean)
            _PasswordExpireWeb = value
        End Set
    End Property
    Public Property PasswordExpireDay() As Byte
        Get
            Return _PasswordExpireDay
        End Get
        Set(ByVal value As Byte)
            _PasswordExpireDay = value
        End Set
    End Property


    Public Property PasswordStrong() As Boolean
        Get
            Return _PasswordStrong
        End Get
        Set(ByVal value As Boolean)
            _PasswordStrong = value
        End Set
    End Property
    Public Property PasswordStrongWeb() As Boolean
        Get
            Return _PasswordStrongWeb
        End Get
        Set(ByVal value As Boolean)
            _PasswordStrongWeb = value
        End Set
    End Property
    Public Property PasswordNotDuplicate() As Boolean
        Get
            Return _PasswordNotDuplicate
        End Get
        Set(ByVal value As Boolean)
            _PasswordNotDuplicate = value
        End Set
    End Property
    Public Property PasswordStrongChar() As Byte
        Get
            Return _PasswordStrongChar
        End Get
        Set(ByVal value As Byte)
            _PasswordStrongChar = value
        End Set
    End Property
    Public Property PasswordStrongSpecialChar() As Byte
        Get
            Return _PasswordStrongSpecialChar
        End Get
        Set(ByVal value As Byte)
            _PasswordStrongSpecialChar = value
        End Set
    End Property


    Public Property PasswordLock() As Boolean
        Get
            Return _PasswordLock
        End Get
        Set(ByVal value As Boolean)
            _PasswordLock = value
        End Set
    End Property


    Public Property PasswordGenerateBy() As Integer
        Get
            Return _PasswordGenerateBy
        End Get
        Set(ByVal value As Integer)
            _PasswordGenerateBy = value
        End Set
    End Property

    Public Property PasswordLockTime() As Byte
        Get
            Return _PasswordLockTime
        End Get
        Set(ByVal value As Byte)
            _PasswordLockTime = value
        End Set
    End Property

    Public Property chkPasswordHistory() As Boolean
        Get
            Return _chkPasswordHistory
        End Get
        Set(ByVal value As Boolean)
            _chkPasswordHistory = value
        End Set
    End Property

    Public Property PasswordHistoryTotal() As Integer
        Get
            Return _PasswordHistoryTotal
        End Get
        Set(ByVal value As Integer)
            _PasswordHistoryTotal = value
        End Set
    End Property

    Public Property PasswordHistoryMinDay() As Integer
        Get
            Return _PasswordHistoryMinDay
        End Get
        Set(ByVal value As Integer)
            _PasswordHistoryMinDay = value
        End Set
    End Property

    Public Property PasswordLockTime_Web() As Byte
        Get
            Return _PasswordLockTime_Web
        End Get
        Set(ByVal value As Byte)
            _PasswordLockTime_Web = value
        End Set
    End Property


    Public Property AdminCanDeleteApproveInOut() As Boolean
        Get
            Return _AdminCanDeleteApproveInOut
        End Get
        Set(ByVal value As Boolean)
            _AdminCanDeleteApproveInOut = value
        End Set
    End Property
    Public Property AdminCanDeleteApproveOT() As Boolean
        Get
            Return _AdminCanDeleteApproveOT
        End Get
        Set(ByVal value As Boolean)
            _AdminCanDeleteApproveOT = value
        End Set
    End Property


    Public Property LdapPath_VelnoRio() As String
        Get
            Return _LdapPath_VelnoRio
        End Get
        Set(ByVal value As String)
            _LdapPath_VelnoRio = value
        End Set
    End Property

    Public Property AdminCanEditApproveOT() As Boolean
        Get
            Return _AdminCanEditApproveOT
        End Get
        Set(ByVal value As Boolean)
            _AdminCanEditApproveOT = value
        End Set
    End Property
    Public Property AdminCanAddOtForEmployee() As Boolean
        Get
            Return _AdminCanAddOtForEmployee
        End Get
        Set(ByVal value As Boolean)
            _AdminCanAddOtForEmployee = value
        End Set
    End Property
    Public Property AdminCanAddLeaveForEmployee() As Boolean
        Get
            Return _AdminCanAddLeaveForEmployee
        End Get
        Set(ByVal value As Boolean)
            _AdminCanAddLeaveForEmployee = value
        End Set
    End Property

    Public Property TrainingCareerPath() As Boolean
        Get
            Return _TrainingCareerPath
        End Get
        Set(ByVal value As Boolean)
            _TrainingCareerPath = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' xPolicy must not be Nothing, because every property is read from it to build one UPDATE
    ''' statement.
    ''' </summary>
    Public Shared Sub Save(ByVal xPolicy As PasswordPolicy)
        ' CInt turns True into -1 and False into 0 in Visual Basic, so the SQL carries -1 for each
        ' enabled flag. The statement has no WHERE clause, so it sets these columns on every row,
        ' while the constructor reads only the first. The LDAP path is trimmed and stripped of
        ' every single quote before it is quoted, so " a'b " is written as 'ab'.
        Dim sSQL As String = "update TAM_ConfigProgramTime " & _
                    "set PasswordExpire = " & CInt(xPolicy.PasswordExpire) & _
                    ",PasswordExpireWeb = " & CInt(xPolicy.PasswordExpireWeb) & _
                    ",PasswordExpireDay = " & xPolicy.PasswordExpireDay & _
                    ",PasswordStrong = " & CInt(xPolicy.PasswordStrong) & _
                    ",PasswordStrongWeb = " & CInt(xPolicy.PasswordStrongWeb) & _
                    ",PasswordStrongChar = " & xPolicy.PasswordStrongChar & _
                    ",PasswordStrongSpecialChar = " & xPolicy.PasswordStrongSpecialChar & _
                    ",PasswordLock = " & CInt(xPolicy.PasswordLock) & _
                    ",PasswordLockTime = " & xPolicy.PasswordLockTime & _
                    ",PasswordLockTime_Web = " & xPolicy.PasswordLockTime_Web & _
                    ",AdminCanDeleteApproveOT = " & CInt(xPolicy.AdminCanDeleteApproveOT) & _
                    ",AdminCanDeleteApproveInOut = " & CInt(xPolicy.AdminCanDeleteApproveInOut) & _
                    ",AdminCanEditApproveOT = " & CInt(xPolicy.AdminCanEditApproveOT) & _
                    ",AdminCanAddOtForEmployee = " & CInt(xPolicy.AdminCanAddOtForEmployee) & _
                    ",AdminCanAddLeaveForEmployee = " & CInt(xPolicy.AdminCanAddLeaveForEmployee) & _
                    ",TrainingCareerPath= " & CInt(xPolicy.TrainingCareerPath) & _
                    ",PasswordNotDuplicate= " & CInt(xPolicy.PasswordNotDuplicate) & _
                    ",LdapPath_VelnoRio= '" & xPolicy.LdapPath_VelnoRio.Trim().Replace("'", "") & "'" & _
                    ",chkPasswordHistory = " & CInt(xPolicy.chkPasswordHistory) & _
                    ",PasswordHistoryTotal= " & xPolicy.PasswordHistoryTotal & _
                    ",PasswordHistoryMinDay= " & xPolicy.PasswordHistoryMinDay
        ' If the update throws, the exception leaves Save before the cache is cleared, so the
        ' previously cached policy stays in use.
        Using conn As New connExecute
            conn.ExecuteNonQuery(sSQL)
        End Using
        ' Clearing the cache instead of storing xPolicy makes the next IsStrongPassword read back
        ' exactly what the table now holds. It also keeps the caller's object separate from the
        ' shared copy.
        _Instance = Nothing
    End Sub

    Public Shared Function IsStrongPassword(ByVal xPassWord As String) As Boolean
        Dim obj As PasswordPolicy
        ' This reuses the cached policy. The first call, the first call after Save, and the first
        ' call after a failed load each query the database.
        obj = PasswordPolicy.Instance

        ' With strong passwords off, every input passes, Nothing included, because the Trim below
        ' is never reached. Only PasswordStrong is checked here, and PasswordStrongWeb plays no
        ' part.
        If obj.PasswordStrong = False Then Return True

        ' Leading and trailing spaces count toward neither the length nor the special characters.
        ' A Nothing password throws here once strong passwords are on.
        xPassWord = xPassWord.Trim

        ' \W matches each character that is not a letter, digit or underscore, including spaces
        ' inside the password. With limits of 8 and 2, "Ab#12345!" has length 9 and two matches,
        ' so it passes. "abc_12345" fails because the underscore is a word character. AndAlso
        ' skips the regex once the length test fails, and limits of 0 let any length or count
        ' pass.
        If xPassWord.Length >= obj.PasswordStrongChar AndAlso _
            System.Text.RegularExpressions.Regex.Matches(xPassWord, "\W").Count >= obj.PasswordStrongSpecialChar Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
