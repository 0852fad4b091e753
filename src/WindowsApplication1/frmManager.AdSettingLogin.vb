Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

    ''' <summary>
    ''' Hands the text built by AssemblyResolver.ComposeText to Common.StartProcess; the link itself
    ''' supplies no data.
    ''' </summary>
    Private Sub LinkLabelClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SettingsLinkLabel.LinkClicked
        Common.StartProcess(AssemblyResolver.ComposeText(8, 6L, 1261725185), 17, 33)
    End Sub

    ''' <summary>
    ''' This only forwards to Ad_Process_Do, so initializing and rerunning take the same path.
    ''' </summary>
    Public Sub Ad_Process_Initialize()
        Ad_Process_Do()
    End Sub

    ''' <summary>
    ''' Builds three texts with ComposeText and passes them with Password to Login_Process_Request,
    ''' then converts the returned value with CStr and loads it as the address in PreviewBrowser.
    ''' </summary>
    Public Sub Ad_Process_Do()
        Dim Ad As IComparable
        Dim Password As Object

        Password = AssemblyResolver.ComposeText(0, 15L, 1261725281)

        Ad = Login_Process_Request(AssemblyResolver.ComposeText(0, 3L, 1261725307), AssemblyResolver.ComposeText(5, 10L, 1261713051), Password)
        Common.NavigateTo(PreviewBrowser, CStr(Ad), 148, 223)
    End Sub

    ''' <summary>
    ''' Looks up the category by name within the current site (currentId, which
    ''' Category_Process_DoFill sets) and returns its pk_url_category_id; with no match the function
    ''' ends without Return and yields Long's default 0, whereas UrlCategory_Helper_GetCategoryUrlId
    ''' yields -1.
    ''' </summary>
    Public Function UrlCategory_Helper_GetUrlCategoryId(ByVal sUrlCategory As String) As Long
        Dim db As String
        Dim bAvailable As Boolean

        ' Doubling single quotes keeps a name such as Rock'n'Roll inside the literal as
        ' Rock''n''Roll.
        db = "select * from KeywordManager_UrlCategory where url_category = '" & Replace(sUrlCategory, "'", "''") & "' and fk_site_id = " & Me.currentId
        Db_Data_Execute(AssemblyResolver.ComposeText(4, 0L, 1261713299), db)

        ' The result is read from Database.ResultTable straight after the query, before any other
        ' query can replace it.
        If Database.ResultTable.Rows.Count > 0 Then
            bAvailable = True
        End If

        If bAvailable Then
            Return Database.ResultTable.Rows(0)("pk_url_category_id")
        End If

    End Function

    ''' <summary>
    ''' Gives True when the current site has a category with this name; otherwise the function
    ''' reaches its end and yields the default False.
    ''' </summary>
    Public Function UrlCategory_Helper_IsUrlCategoryAvailable(ByVal sUrlCategory As String) As Boolean
        Dim db As IComparable
        Dim bAvailable As Boolean = False

        db = "select * from KeywordManager_UrlCategory where url_category = '" & Replace(sUrlCategory, "'", "''") & "' and fk_site_id = " & Me.currentId
        Db_Data_Execute(AssemblyResolver.ComposeText(8, 13L, 1261713311), db)

        If Database.ResultTable.Rows.Count > 0 Then
            bAvailable = True
        End If

        If bAvailable = True Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Gives True when any URL of the current site refers to this category id, meaning the category
    ''' is in use; otherwise it yields the default False.
    ''' </summary>
    Public Function UrlCategory_Helper_IsUrlCategoryApplied(ByVal lUrlCategoryId As Long) As Boolean
        Dim db As Object
        Dim bApplied As Boolean = False

        db = "select * from keywordmanager_url where fk_url_category_id = " & lUrlCategoryId & " and fk_site_id = " & Me.currentId
        Db_Data_Execute(AssemblyResolver.ComposeText(1, lUrlCategoryId, 1261713302), db)

        If Database.ResultTable.Rows.Count > 0 Then
            bApplied = True
        End If

        If bApplied Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Performs the same lookup as UrlCategory_Helper_GetUrlCategoryId, but converts the id with
    ''' CLng and returns -1 when no category matches.
    ''' </summary>
    Public Function UrlCategory_Helper_GetCategoryUrlId(ByVal sUrlCategory As String) As Long
        Dim db As String
        Dim bAvailable As Boolean

        db = "select * from KeywordManager_UrlCategory where url_category = '" & Replace(sUrlCategory, "'", "''") & "' and fk_site_id = " & Me.currentId
        Db_Data_Execute(AssemblyResolver.ComposeText(1, 5L, 1261713302), db)

        If Database.ResultTable.Rows.Count > 0 Then
            bAvailable = True
        End If

        If bAvailable Then
            Return CLng(Database.ResultTable.Rows(0)("pk_url_category_id"))
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Returns text, not a Boolean: dt starts as CStr(False), which is "False", and a match assigns
    ''' True, which converts to "True".
    ''' </summary>
    Public Function UrlResearch_Helper_IsFound(ByVal sUrl As String) As String
        Dim db As IComparable
        Dim dt As String
        Dim bAvailable As Boolean = False

        dt = CStr(False)
        ' The URL must match exactly after its single quotes are doubled, and only rows of the
        ' current site count.
        db = "select * from keywordmanager_url where url = '" & Replace(sUrl, "'", "''") & "' and fk_site_id = " & Me.currentId
        Db_Data_Execute(AssemblyResolver.ComposeText(0, 0L, 1261713303), db)

        If Database.ResultTable.Rows.Count > 0 Then
            bAvailable = True
        End If

        If bAvailable Then
            dt = True
        End If

        Return dt
    End Function

    Public Sub Url_Interface_chkAll_Fill(ByVal bValue As Boolean)
        Me.OptionCheckBox.Checked = bValue
    End Sub

    ''' <summary>
    ''' Returns True only when OptionCheckBox is checked; otherwise it yields the default False.
    ''' </summary>
    Public Function Url_Interface_chkAll_Get() As Boolean
        If Me.OptionCheckBox.Checked Then
            Return True
        End If
    End Function

    Public Sub Setting_Process_Initialize()
        Setting_Login_Process_Fill()
    End Sub

    Private Sub OnApplyClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click

    End Sub

    Private Sub OnRefreshClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles refreshButton.Click
    End Sub

    Private Sub OnCategoryChanged2(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryComboBox2.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Every change writes the setting back, and this also runs when
    ''' Login_Interface_chkLoginAutomatically_Fill changes Checked during loading, so loading can
    ''' write the loaded value straight back.
    ''' </summary>
    Private Sub OnSaveLoginCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActiveCheckBox.CheckedChanged
        Login_SaveLoginAutomatically()

    End Sub

    ''' <summary>
    ''' Reads only the first login row in login_site order; the check box is set only when that row
    ''' has both a username and a login_automatically value, and is otherwise left as it was.
    ''' </summary>
    Public Sub Setting_Login_Process_Fill()
        Dim bAvailable As Boolean
        Dim bIsUsernameKnown As Boolean

        commandText = "select * from KeywordManager_Login order by login_site limit 1"
        Db_Data_Execute(AssemblyResolver.ComposeText(8, 0L, 1261713311), commandText)

        bAvailable = Database.ResultTable.Rows.Count > 0

        If bAvailable Then
            bIsUsernameKnown = Not IsDBNull(Database.ResultTable.Rows(0)("username"))

            If bIsUsernameKnown And Not IsDBNull(Database.ResultTable.Rows(0)("login_automatically")) Then
                Login_Interface_chkLoginAutomatically_Fill(CBool(Database.ResultTable.Rows(0)("login_automatically")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Concatenating the Boolean from Login_Interface_chkLoginAutomatically_Get puts the text True
    ''' or False into the statement.
    ''' </summary>
    Public Sub Login_SaveLoginAutomatically()
        Dim db As Object

        db = "update keywordmanager_login set login_automatically = " & _
                                Me.Login_Interface_chkLoginAutomatically_Get & AssemblyResolver.ComposeText(4, 2L, 1261725007)
        Db_Data_Execute(AssemblyResolver.ComposeText(8, 7L, 1261713329), db)
    End Sub

    Public Sub Login_Interface_chkLoginAutomatically_Fill(ByVal bValue As Boolean)
        Me.GetActiveCheckBox().Checked = bValue
    End Sub

    ''' <summary>
    ''' Reads ActiveCheckBox through GetActiveCheckBox; an unchecked box yields the default False.
    ''' </summary>
    Public Function Login_Interface_chkLoginAutomatically_Get() As Boolean
        If Me.GetActiveCheckBox().Checked Then
            Return True
        End If
    End Function

    Private Sub OnUrlTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles urlTextBox.TextChanged

    End Sub

    Private Sub OnBrowserDocumentCompleted2(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles PreviewBrowser.DocumentCompleted

    End Sub
End Class
End Namespace
