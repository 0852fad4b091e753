Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Url_Helper_GetCurrentUrlId from the first cell of the current row. It keeps its last
    ''' value when that cell is empty.
    ''' </summary>
    Private CurrentUrlId As Int64

    ''' <summary>
    ''' Updates the selected items based on user request
    ''' </summary>
    Public Sub Url_Process_UpdateSelected()

        Dim bAlreadySelect As Boolean
        Dim strQuery As String

        ' A cell holding Nothing counts as not selected. Whatever the cell holds is written back
        ' unchanged, not inverted.
        If IsNothing(GetResultsGrid().CurrentRow.Cells("Selected").Value) Then
            bAlreadySelect = False
        ElseIf GetResultsGrid().CurrentRow.Cells("Selected").Value = True Then
            bAlreadySelect = True
        Else
            bAlreadySelect = False
        End If

        strQuery = "UPDATE URL_LIST SET Selected=" & bAlreadySelect & " WHERE URL_ID=" & GetResultsGrid().CurrentRow.Cells("URL_ID").Value
        Db_Data_Execute("ManagerUrls", strQuery)

    End Sub

    'Mark list as selected
    Public Sub Url_Process_SelectAll(ByVal bSelected As Boolean)

        ' commandText is a form-level field that these delete and select methods share. Each one
        ' overwrites it completely before executing, so no earlier text carries over.
        commandText = "UPDATE URL_LIST SET Selected=" & bSelected & " WHERE Note_Id = " & _state.UrlTypeId

        Db_Data_Execute("ManagerUrls", commandText)

    End Sub
    '/////////////////////////////////////////////////////
    ' Url list delete methods.
    '/////////////////////////////////////////////////////
    Public Sub Url_Process_Delete(ByVal sMode As String)

        ' The Note value opens a quoted literal. The Accepted branch appends a composed suffix,
        ' and any other mode just closes the quote, so UrlTypeId 7 gives Note = '7'.
        commandText = "DELETE FROM LINKS WHERE Note = '" & _state.UrlTypeId
        If sMode = "Accepted" Then
            commandText = commandText & AssemblyResolver.ComposeText(1, 7L, 1261705279)
        Else
            commandText = commandText & "'"
        End If

        Db_Data_Execute("ManagerUrls", commandText)

    End Sub
    'Delete accepted links based on the note selected 
    Public Sub Url_Process_DeleteAccepted()

        commandText = "DELETE FROM LINKS WHERE Note = '" & _state.UrlTypeId & "' AND Status = 'Accepted' "
        Db_Data_Execute("ManagerUrls", commandText)

    End Sub
    'Delete Rejected links based on the note selected
    Public Sub Url_Process_DeleteRejected()

        commandText = "DELETE FROM LINKS WHERE Note = '" & _state.UrlTypeId & "' AND Status = 'Rejected' "
        Db_Data_Execute("ManagerUrls", commandText)

    End Sub
    'Delete empty links based on the note selected
    Public Sub Url_Process_DeleteEmpty()

        commandText = "DELETE FROM LINKS WHERE Note = '" & _state.UrlTypeId & "' AND Status = 'Empty' "
        Db_Data_Execute("ManagerUrls", commandText)

    End Sub

    'Clear function
    Public Sub Url_Process_Clear()

        '1. Clear all fields. TEXTS
        Url_Interface_txtUrl_Fill("")

        Url_Interface_CmbNote_Fill("")
        Url_Interface_CmbStatusUrl_Fill("")
        '2. Clear the comboboxes
        Url_List_Interface_cmbValue1UrlList_Fill("")
        Url_Others_Interface_cmbValue1UrlList_Fill("")
    End Sub

    ''' <summary>
    ''' For each row with a category, this makes sure the category and URL type exist, then updates
    ''' LINKS with their ids and runs a second statement keyed by a row cell. Rows with a blank
    ''' category are skipped.
    ''' </summary>
    Public Sub Url_Process_Move()

        Dim i As Integer
        Dim nSavedId, iNewCategoryId, nUrlTypeId, nValue1Id As Int64

        Dim bHasCategory, bExistsCategory, bExistsUrlType As Boolean

        Dim strQuery As String

        ' The loop points currentId at each row's category, so the value it held before is saved
        ' and restored after the loop.
        nSavedId = currentId

        For i = 0 To GetResultsGrid().Rows.Count - 1 Step 1
            ' Trim makes a category of only spaces count as blank. CStr on a DBNull cell throws.
            bHasCategory = Len(Trim(CStr(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(1, 1L, 1261705209)).Value))) > 0
            If bHasCategory = True Then
                bExistsCategory = Category_Helper_IsCategoryAvailable(CStr(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(6, 7L, 1261705214)).Value))

                ' A missing category is added first so that the name lookup below can find its id.
                If bExistsCategory = False Then
                    'Add the category if it does not exist yet.
                    Category_Edit_Process_Add(CStr(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(4, 2L, 1261705212)).Value))
                End If

                'Get the new Category id based on its name.
                iNewCategoryId = Category_Helper_GetCategoryIdFromName(CStr(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(2, 11L, 1261705210)).Value))
                currentId = iNewCategoryId

                'Add the UrlType if not exists.
                bExistsUrlType = UrlType_Helper_IsUrlTypeAvailable(AssemblyResolver.ComposeText(2, 4L, 1261705381))

                If bExistsUrlType = False Then
                    nUrlTypeId = UrlType_Helper_CreateNewUrlType(AssemblyResolver.ComposeText(8, 6L, 1261705391))
                Else
                    nUrlTypeId = UrlType_Helper_GetUrlTypeId(AssemblyResolver.ComposeText(6, 5L, 1261705377))
                End If

                If nUrlTypeId = -1 Then
                    MsgBox("Hello Test this new check")
                End If

                ' A blank cell is stored as -1. Otherwise CLng converts the cell and throws on
                ' text that is not a number.
                If Len(Trim(CStr(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(0, 8L, 1261705765)).Value))) = 0 Then
                    nValue1Id = -1
                Else
                    nValue1Id = CLng(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(2, 5L, 1261705767)).Value)
                End If

                ' Text cells are quoted through QuoteCellText. The ids and nValue1Id are joined as
                ' plain numbers.
                strQuery = "UPDATE LINKS SET Category_Id=" & iNewCategoryId & "," & "UrlType_Id=" & nUrlTypeId & _
                           ",Categoria='" & QuoteCellText(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(3, 0L, 1261706193)).Value) & "'," & "UrlType='" & _
                           QuoteCellText(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(2, 13L, 1261705413)).Value) & AssemblyResolver.ComposeText(7, 7L, 1261704163) & _
                           QuoteCellText(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(2, 3L, 1261705193)).Value) & AssemblyResolver.ComposeText(1, 3L, 1261710764) & _
                           nValue1Id & AssemblyResolver.ComposeText(1, 4L, 1261710761)
                Db_Data_Execute("ManagerUrls", strQuery)

                strQuery = AssemblyResolver.ComposeText(8, 15L, 1261705413) & QuoteCellText(GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(4, 1L, 1261710543)).Value)
                Db_Data_Execute("ManagerUrls", strQuery)
            End If
        Next

        currentId = nSavedId

    End Sub


    Private Function QuoteCellText(ByVal oValue As Object) As String
        ' Convert.ToString returns an empty string for Nothing or DBNull. Doubling quotes turns
        ' O'Brien into O''Brien, which keeps it inside the quoted SQL literal.
        Return Convert.ToString(oValue).Replace("'", "''")
    End Function

    '' Return true is Url is valid for this application use.
    Public Function Url_Helper_IsValid() As Boolean
        ' Returns False and shows a message at the first failing check. A UrlTypeId of -1 is
        ' tested first, then whether the URL already exists.
        Dim bIsValid As Boolean = True
        Dim bIsUrlNull, bIsUrlAvb As Boolean

        bIsUrlNull = (_state.UrlTypeId = -1)

        If bIsUrlNull = True Then
            MsgBox(AssemblyResolver.ComposeText(3, 15L, 1261700907))
            Return False
        End If

        'Check if Url already exists in the database.
        bIsUrlAvb = Url_Helper_IsUrlAvailable(Url_Interface_txtUrl_Get())
        If bIsUrlAvb = True Then
            MsgBox(AssemblyResolver.ComposeText(3, 13L, 1261700877))
            Return False

        End If

        Return bIsValid
    End Function
    ' Return true if Url exists in the database for the current id or false when not.
    Public Function Url_Helper_IsUrlAvailable(ByVal sUrl As String) As Boolean

        Dim bIsAvailable As Boolean

        Dim strQuery As String

        bIsAvailable = False

        ' The check is scoped to currentId, so the same URL under another id does not count as
        ' existing.
        strQuery = "SELECT * FROM LINKS WHERE LOWER (URL) = '" & Replace(sUrl, "'", "''") & "' AND Note_Id = " & currentId

        Db_Data_Execute("ManagerUrls", strQuery)

        ' Any returned row, even one, makes the URL count as already present.
        If Database.ResultTable.Rows.Count > 0 Then
            bIsAvailable = True
        End If

        Return bIsAvailable
    End Function

    Public Sub Url_Helper_GetCurrentUrlId()

        Dim bIsNull As Boolean

        bIsNull = IsNothing(GetResultsGrid().CurrentRow.Cells(0).Value)

        ' An empty first cell leaves CurrentUrlId at its previous value.
        If bIsNull = True Then
            Return
        End If

        CurrentUrlId = CLng(GetResultsGrid().CurrentRow.Cells(0).Value)

    End Sub

End Class
End Namespace
