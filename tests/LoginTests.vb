Imports WindowsApplication1

Public Class LoginTests
    ''' <summary>
    ''' Setup SQL that stores one user and a password row for user id 1, so a remembered login
    ''' exists when the form loads.
    ''' </summary>
    Private Const Remembered As String = "INSERT INTO user (username) VALUES ('anna'); INSERT INTO userdata (userid, password) VALUES (1, 'terces');"

    ''' <summary>
    ''' Each test opens a fresh form and pumps once after Show, so its load work has run before the
    ''' checks.
    ''' </summary>
    Private Function Open() As frmLogin
        Dim f As New frmLogin()
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' Sets both boxes directly, without any key events.
    ''' </summary>
    Private Sub Type(f As frmLogin, name As String, password As String)
        Find(Of TextBox)(f, "txtUsername").Text = name
        Find(Of TextBox)(f, "txtPassword").Text = password
    End Sub

    Private Sub ClickLogin(f As frmLogin)
        Find(Of Button)(f, "btnLogin").PerformClick()
        Pump()
    End Sub

    <Fact>
    Public Sub RememberedLoginIsFilledInAtLoad()
        Run(Remembered, Sub()
                            Dim f = Open()
                            Assert.Equal("anna", Find(Of TextBox)(f, "txtUsername").Text)
                            Assert.Equal("secret", Find(Of TextBox)(f, "txtPassword").Text)
                            ' Filling in a remembered login must raise no message box.
                            Assert.Empty(Messages)
                        End Sub)
    End Sub

    <Fact>
    Public Sub AppModeOtherThanTrialLogsInAtOnce()
        ' The appended app row makes the form try a login during Open with no button click, and
        ' the single expected message shows that attempt is refused.
        Run(Remembered & "UPDATE app SET appmode = 0, macaddress = '00-11';", Sub()
                                                                                 Open()
                                                                                 Assert.Equal({"Error: Unable to login User "}, Messages)
                                                                             End Sub)
    End Sub

    <Fact>
    Public Sub RememberMeFillsTheLoginAtTheNextStart()
        ' Starts from an empty setup, so only what this test's login stores can fill the boxes on
        ' the second Open.
        Run("", Sub()
                    Dim f = Open()
                    Type(f, "bob", "pw1")
                    Find(Of CheckBox)(f, "chkRemember").Checked = True
                    ClickLogin(f)
                    f.Dispose()
                    ' The form is disposed and the connection closed between the two opens, so the
                    ' second form reads only what the first login left stored.
                    Support.Database.Connection.Close()
                    f = Open()
                    Assert.Equal("bob", Find(Of TextBox)(f, "txtUsername").Text)
                    Assert.Equal("pw1", Find(Of TextBox)(f, "txtPassword").Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub WithoutRememberMeNothingIsSaved()
        Run("", Sub()
                    Dim f = Open()
                    Type(f, "bob", "pw1")
                    ClickLogin(f)
                    f.Dispose()
                    Support.Database.Connection.Close()
                    f = Open()
                    ' Without the remember box ticked, the name box is empty at the next start.
                    Assert.Equal("", Find(Of TextBox)(f, "txtUsername").Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub SeePasswordShowsAndMasksThePassword()
        Run(Remembered, Sub()
                            Dim f = Open()
                            Dim box = Find(Of TextBox)(f, "txtPassword")
                            Dim see = Find(Of CheckBox)(f, "chkSeePassword")
                            see.Checked = True
                            ' A PasswordChar of ChrW(0) means the text is shown unmasked.
                            Assert.Equal(ChrW(0), box.PasswordChar)
                            Assert.Equal("secret", box.Text)
                            see.Checked = False
                            Assert.Equal("*"c, box.PasswordChar)
                            ' A typed password stays as typed while it is shown and masked again.
                            box.Text = "typed"
                            ' Toggling the see-password box changes only the mask, never the text.
                            see.Checked = True
                            Assert.Equal("typed", box.Text)
                            see.Checked = False
                            Assert.Equal("typed", box.Text)
                        End Sub)
    End Sub

    <Fact>
    Public Sub BlankNameOrPasswordIsRefused()
        Run("", Sub()
                    Dim f = Open()
                    ' The first click has both boxes empty and the second only the password; each
                    ' yields one message, in that order.
                    ClickLogin(f)
                    Type(f, "bob", "")
                    ClickLogin(f)
                    Assert.Equal({"User name is blank", "Password is blank"}, Messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub LoginIsRefusedAndTheManagerStaysClosed()
        Run("", Sub()
                    Dim f = Open()
                    Type(f, "bob", "pw1")
                    ClickLogin(f)
                    ' A refused login keeps the login form visible and opens no other window.
                    Assert.Equal({"Error: Unable to login User "}, Messages)
                    Assert.True(f.Visible)
                    Assert.Equal(1, Application.OpenForms.Count)
                End Sub)
    End Sub
End Class
