Imports Support
Namespace WindowsApplication1
Partial Public Class frmLogin

#Region "Member"
    ''' <summary>
    ''' Filled from the app table by Login_Process_Fill and sent with every login request; if no row
    ''' or a null value is found, it stays Nothing and an empty value is sent.
    ''' </summary>
    Dim sMacAddress As String
    ''' <summary>
    ''' Taken from app.appmode, where -1 means trial mode. If no row is found, it keeps its default
    ''' of 0, so Login_Process_Initialize still tries to log in automatically.
    ''' </summary>
    Dim lType As Integer
    ''' <summary>
    ''' Holds the password as loaded into txtPassword by Login_Process_Fill. It is the source
    ''' Login_Process_ConvertToPasswordMode works from.
    ''' </summary>
    Dim sSavedPassword As String

#End Region


    ''' <summary>
    ''' Shared entry point for the Login button and the automatic login on load. It validates the
    ''' form, stores the user name, optionally saves the credentials, and then sends the request.
    ''' </summary>
    Public Sub Login_Event_Do()
        If Login_Helper_IsValid() = False Then Exit Sub

        ' Must run before Login_Process_Save, because both of Save's inserts read
        ' modCommon.sUserName rather than the textbox.
        modCommon.sUserName = Login_Interface_txtUserName_Get()

        If Login_Interface_chkRemember_Get() = True Then
            'save username and password
            Login_Process_Save()
        End If
        Login_Process_Do()

    End Sub

    ''' <summary>
    ''' Runs from frmLogin_Load once the database connection is bound. Fill must come first because
    ''' it sets lType and the textboxes that the automatic login validates.
    ''' </summary>
    Public Sub Login_Process_Initialize()
        Login_Process_Fill()

        If lType = -1 Then
            'Trial.  We don't need a password
        Else
            ' Goes through Login_Helper_IsValid, so an empty saved user name or password shows a
            ' blank-field message as soon as the form opens.
            Call Login_Event_Do()    'Automatically log in
        End If

    End Sub

    Public Sub Login_Process_Do()
        Dim asLoginInfo() As String
        Dim sPassword As String
        Dim vReply As Object

        'Gets the username and password from the user interface, verifies that the user
        '   entry is valid and either denies the user or accepts the user based on the server's
        '   entry.
        sPassword = Login_Interface_txtPassword_Get()

        ' Builds the form-encoded body with each value percent-escaped and Nothing treated as
        ' empty. For example, user "a b" becomes "pszUserName=a%20b".
        vReply = New String() {"pszUserName=", Uri.EscapeDataString(If(modCommon.sUserName, "")), "&pszPassword=", _
            Uri.EscapeDataString(If(sPassword, "")), "&pszMacAddress=", Uri.EscapeDataString(If(sMacAddress, ""))}
        ' vReply is reused. It first holds the parts of the body, then the server reply, which is
        ' read as a string below.
        vReply = Login_Process_Request("/manager/login.php", "/ses?", _
                                       String.Concat(CType(vReply, String())))

        ' The reply is expected as "status;sid;plantype". For example, "0;12;pro" gives status
        ' "0", saves sid "12" and sets the plan type to "pro". With fewer than three fields, the
        ' indexing below throws.
        asLoginInfo = CStr(vReply).Split(";"c)

        If asLoginInfo(0) = "0" Then
            ' CDbl throws if the sid field is not numeric. A sid of -1 skips saving the session,
            ' but the login still goes ahead.
            If CDbl(asLoginInfo(1)) > -1 Then
                'Login successful 
                Login_Process_SaveSid(asLoginInfo(1))
            End If
            modCommon.sPlanType = asLoginInfo(2)

            My.Forms.frmManager.Show()
            Me.Close()

        Else    'Login unsuccessful
            ' Any status other than "0" ends up here, and the form stays open.
            MsgBox("Error: Unable to login User ")
        End If

    End Sub

    Public Sub Login_Process_SaveSid(ByVal sSid As String)
        'We want to save the current session ID to the local database
        Dim sInsertString As String
        ' Doubling single quotes keeps the value inside the SQL literal, so O'Neil becomes
        ' O''Neil.
        sInsertString = Replace("insert into pref values ( '###' )", "###", Replace(sSid, "'", "''"))
        Database.ExecuteQuery("", sInsertString)

    End Sub

    ''' <summary>
    ''' All four queries load into "dtTransfer", and ResultTable is replaced each time, so each
    ''' result is read before the next query runs.
    ''' </summary>
    Public Sub Login_Process_Fill()
        'Pull the username, password, and user data from the server
        Dim sQuery As String
        ' Picks the most recently modified user joined to its userdata row, so only one saved
        ' login is restored.
        sQuery = "select user.username, userdata.password from user, userdata where userdata.userid = user.userid order by lastmodified desc limit 1"
        Database.ExecuteQuery("dtTransfer", sQuery)
        If Database.ResultTable.Rows.Count > 0 Then
            If Not IsDBNull(Database.ResultTable.Rows(0)("username")) Then
                Login_Interface_txtUserName_Fill(CStr(Database.ResultTable.Rows(0)("username")))
            End If
        End If

        sQuery = "select user.username, userdata.password from user, userdata where userdata.userid = user.userid order by lastmodified desc limit 1"
        Database.ExecuteQuery("dtTransfer", sQuery)
        If Database.ResultTable.Rows.Count > 0 Then
            If Not IsDBNull(Database.ResultTable.Rows(0)("password")) Then
                ' The stored value goes through TextCodec.EncodeText before it is shown and kept
                ' in sSavedPassword.
                sSavedPassword = TextCodec.EncodeText(CStr(Database.ResultTable.Rows(0)("password")))
                Login_Interface_txtPassword_Fill(sSavedPassword)
            End If
        End If

        sQuery = "select macaddress from app"
        Database.ExecuteQuery("dtTransfer", sQuery)
        If Database.ResultTable.Rows.Count > 0 Then
            If Not IsDBNull(Database.ResultTable.Rows(0)("macaddress")) Then
                sMacAddress = CStr(Database.ResultTable.Rows(0)("macaddress"))
            End If
        End If

        sQuery = "select appmode, appversion from app"
        Database.ExecuteQuery("dtTransfer", sQuery)
        If Database.ResultTable.Rows.Count > 0 Then
            If Not IsDBNull(Database.ResultTable.Rows(0)("appmode")) Then
                ' lType changes only when appmode is non-null; otherwise it keeps its earlier
                ' value.
                lType = CInt(Database.ResultTable.Rows(0)("appmode"))
            End If
        End If

    End Sub

    ''' <summary>
    ''' The user row is inserted first, because the userdata insert finds userid with a subquery on
    ''' that username.
    ''' </summary>
    Public Sub Login_Process_Save()
        Dim sIns As String

        'Save the username and encrypted password to the local database
        sIns = Replace("insert into user( username ) values ( '###' )", "###", Replace(modCommon.sUserName, "'", "''"))
        Database.ExecuteQuery("", sIns)
        Dim vPassword As String
        vPassword = TextCodec.DecodeText(Login_Interface_txtPassword_Get)
        ' Replace with start 1 and count 1 fills only the first ### with the user name. The next
        ' line fills the remaining ### with the password. For example, user "bob" and password "x"
        ' give userid from username 'bob' and password 'x'.
        sIns = Replace("insert into userdata ( userid, password ) values( (select userid from user where username = '###')," & vbCrLf & "'###' )", "###", Replace(modCommon.sUserName, "'", "''"), 1, 1)
        sIns = Replace(sIns, "###", Replace(vPassword, "'", "''"))
        Database.ExecuteQuery("", sIns)
    End Sub

    ''' <summary>
    ''' With bMode True it returns one asterisk per character, so "abc" becomes "***". A Nothing
    ''' sSavedPassword has length 0, and Nothing is returned.
    ''' </summary>
    Function Login_Process_ConvertToPasswordMode(ByVal bMode As Boolean) As String
        ' bMode = True, convert to a string equal to *** of the length of the real password
        ' bMode = False, convert to the real password

        Dim vPassword As String
        Dim iLen As Integer
        Dim i As Integer


        If bMode = True Then
            'Convert the real password to a password of *** accross
            iLen = Len(sSavedPassword)
            For i = 1 To iLen
                vPassword = vPassword & "*"
            Next
        Else
            'Convert the password of *** to the real password
            vPassword = sSavedPassword
        End If

        Return vPassword
    End Function


    ''' <summary>
    ''' The result starts as True through the function name. Each blank check shows its own message
    ''' and returns False, and the user name is checked first, so only one message appears.
    ''' </summary>
    Public Function Login_Helper_IsValid() As Boolean
        Login_Helper_IsValid = True

        Dim bUserName As Boolean
        ' The getter trims the text, so a user name of only spaces counts as blank.
        bUserName = Len(Login_Interface_txtUserName_Get) = 0

        If bUserName = True Then
            MsgBox("User name is blank")
            Return False
        End If


        Dim bPassword As Boolean
        bPassword = Len(Login_Interface_txtPassword_Get) = 0

        If bPassword = True Then
            MsgBox("Password is blank")
            Return False
        End If


    End Function

    Public Sub Login_Interface_txtUserName_Fill(ByVal sValue As String)
        txtUsername.Text = sValue
    End Sub

    Public Function Login_Interface_txtUserName_Get() As String
        'Returns a String

        'Gets the username from the textbox

        Return Trim(txtUsername.Text)
    End Function

    Public Sub Login_Interface_txtPassword_Fill(ByVal sValue As String)
        txtPassword.Text = sValue
    End Sub

    ''' <summary>
    ''' Trimming means spaces at either end of the password are dropped before it is validated, sent
    ''' or saved.
    ''' </summary>
    Public Function Login_Interface_txtPassword_Get() As String
        Dim sPassword As String
        sPassword = Trim(txtPassword.Text)

        Return sPassword
    End Function

    Public Sub Login_Interface_chkRemember_Fill(ByVal bValue As Boolean)
        chkRemember.Checked = bValue
    End Sub

    Public Function Login_Interface_chkRemember_Get() As Boolean
        ' CheckState is converted to Boolean, so both Checked and Indeterminate give True.
        Return chkRemember.CheckState
    End Function

    Public Sub Login_Interface_chkSeePassword_Fill(ByVal bValue As Boolean)
        chkSeePassword.Checked = bValue
    End Sub

    Public Function Login_Interface_chkSeePassword_Get() As Boolean
        ' Same conversion as chkRemember: any state other than Unchecked counts as True.
        Return chkSeePassword.CheckState
    End Function

    Private Sub chkRemember_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemember.CheckedChanged

    End Sub

    Private Sub lblPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPassword.Click

    End Sub

    Private Sub lblUsername_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUsername.Click

    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must come before Login_Process_Initialize, whose Fill step runs queries through
        ' Database.
        Database.BindCommandToConnection()
        Login_Process_Initialize()
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub

    Private Sub txtUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsername.TextChanged

    End Sub

    Private Sub chkSeePassword_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSeePassword.CheckedChanged
        If Login_Interface_chkSeePassword_Get = True Then
            ' A PasswordChar of ChrW(0) shows the typed characters as they are.
            txtPassword.PasswordChar = ChrW(0)
        Else
            txtPassword.PasswordChar = "*"
        End If
    End Sub

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Login_Event_Do()
    End Sub

    ''' <summary>
    ''' Wired to btnCancel through Handles, despite the method name.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Process.Start("")
    End Sub


End Class
End Namespace
