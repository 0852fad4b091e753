' Runs a staged import of user-entered items and keeps each stage's output in shared state.
' GetRootUrlList cleans InputItems into CleanInputItems, and both GetGood and GetNew then read
' that list. GetGood drops entries found in the bad list. GetNew keeps entries by an availability
' check against the database. GetUnique dedupes NewUrls into UniqueNewItems and GetUniqueSort
' orders them, so these calls must run in that order before Write inserts an array record by
' record. Each database helper reads the shared Global.Support.Database.ResultTable left by its
' own Db_Data_Execute call.
Imports WindowsApplication1.DataAccessLayer
Imports System.Threading.Thread
Imports Mono.Data.Sqlite
Imports WindowsApplication1.Spider

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled by GetGood, which reports failure when this is still Nothing after its loop.
    ''' </summary>
    Private GoodUrls() As String
    ''' <summary>
    ''' Filled by GetNew and read by GetUnique, so it carries results between those two calls.
    ''' </summary>
    Private NewUrls() As String

    ''' <summary>
    ''' Rebuilds CleanInputItems from InputItems and skips blank or whitespace-only entries. Returns
    ''' False when InputItems is missing or nothing usable remains.
    ''' </summary>
    Public Function OutputInputImport_Process_GetRootUrlList() As Boolean
        Dim bResult As Boolean
        If (IsNothing(_state.InputItems) = True) Then
            MsgBox("Error")
            bResult = False
            Return bResult
        End If

        bResult = True
        Array_Clear(_state.CleanInputItems)
        For i = 0 To _state.InputItems.Length - 1
            If Len(Trim(_state.InputItems(i))) > 0 Then
                ' The cleaned value is written back into InputItems itself, so the source array is
                ' also changed. The check box picks between keyword extraction and stripping the
                ' three characters below.
                If OutputInput_Interface_chkBaseOutputInput_Get() = True Then
                    _state.InputItems(i) = Global.Support.TextResources.ExtractKeyword(_state.InputItems(i))
                Else
                    _state.InputItems(i) = Replace(_state.InputItems(i), "|", "")
                    _state.InputItems(i) = Replace(_state.InputItems(i), "(", "")
                    _state.InputItems(i) = Replace(_state.InputItems(i), "~", "")
                End If
                Array_Add(_state.CleanInputItems, _state.InputItems(i))
            End If
        Next

        ' Checked only after the loop, so an input made up entirely of blanks ends here.
        If IsNothing(_state.CleanInputItems) = True Then
            bResult = False
            MsgBox("No Valid OutputInput Urls - Exiting Process")
        End If

        Return bResult
    End Function

    Public Function OutputInputImport_Process_GetGood() As Boolean
        Dim bResult As Boolean
        Dim bActive As Boolean
        bResult = True
        Array_Clear(GoodUrls)
        For i = 0 To _state.CleanInputItems.Length - 1
            ' Expects CleanInputItems filled by GetRootUrlList; if it is Nothing, reading Length throws.
            bActive = OutputInputImport_Helper_IsInBadList(_state.CleanInputItems(i)) = False
            If bActive = True Then
                Array_Add(GoodUrls, _state.CleanInputItems(i))
            End If
        Next

        If IsNothing(GoodUrls) = True Then
            bResult = False
            MsgBox("No Indexed Urls")
            Return bResult
        End If

        Return bResult
    End Function

    Public Function OutputInputImport_Process_GetNew() As Boolean
        Dim bResult As Boolean
        Dim bActive As Boolean
        Dim lCount As Long
        bResult = True
        OutputLines = Nothing
        lCount = 0

        Array_Clear(NewUrls)
        For i = 0 To _state.CleanInputItems.Length - 1
            ' IsAvailable returns False whenever the input type is not "Tweets", so in that mode
            ' every clean item is kept. Under "Tweets", only items whose lookup returned rows are
            ' kept. The trimmed value is checked but the untrimmed one is stored.
            bActive = OutputInputImport_Helper_IsAvailable(Trim(_state.CleanInputItems(i))) = False

            If bActive = True Then
                Array_Add(NewUrls, _state.CleanInputItems(i))
            End If
        Next

        If IsNothing(NewUrls) = True Then
            bResult = False
            MsgBox("No New Urls")
            Return bResult
        End If

        Return bResult
    End Function

    Public Function OutputInputImport_Process_GetUnique() As Boolean
        Dim bResult As Boolean
        Dim aDistinct As IEnumerable(Of String)
        bResult = True
        ' With no new entries this returns True and leaves UniqueNewItems as it was.
        If IsNothing(NewUrls) = True Then
            Return bResult
        End If
        Array_Clear(_state.UniqueNewItems)
        ' Distinct keeps the first occurrence in its original order, for example {"b","a","b"}
        ' becomes {"b","a"}, and GetUniqueSort later turns that into {"a","b"}.
        aDistinct = NewUrls.Distinct()
        _state.UniqueNewItems = aDistinct.ToArray()
        If IsNothing(_state.UniqueNewItems) = True Then
            bResult = False
            MsgBox("No Unique OutputInput Items to Process")
        End If
        Return bResult
    End Function

    Public Sub OutputInputImport_Process_GetUniqueSort()
        ' Sorts in place with the default comparer and throws if UniqueNewItems is Nothing, so GetUnique
        ' must have filled it first.
        Array.Sort(_state.UniqueNewItems)
    End Sub

    Public Function OutputInputImport_Helper_IsAvailable(ByVal sInput As String) As Boolean
        Dim bResult As Boolean
        Dim bResultDb As Boolean
        Dim sSQL As Object

        bResult = False

        ' Only the "Tweets" input type touches the database; every other type reports not
        ' available.
        If OutputInput_Interface_cmbInputType_Get() <> "Tweets" Then Return bResult
        ' Single quotes are doubled before being embedded, so O'Neil becomes O''Neil. The
        ' CountryId from shared state narrows the match.
        sSQL = "'" & Replace(sInput, "'", "''") & "' AND  [" & CStr(currentId) & " ] = " & CStr(_state.CountryId)
        Db_Data_Execute(Us_Sql_SELECT_COUNT_FROM, sSQL)

        ' The row count comes from the shared result table that the preceding Db_Data_Execute call
        ' filled, so the order of these two lines matters.
        bResultDb = Global.Support.Database.ResultTable.Rows.Count > 0

        ' True means the lookup found no rows.
        If bResultDb = False Then
            bResult = True
        End If

        Return bResult
    End Function

    Public Function OutputInputImport_Helper_GetGeneralBadListId() As Long
        Dim bResult As Boolean
        Dim lResult As Long
        Dim sSql As Object

        ' -1 is returned when the lookup yields no row.
        lResult = -1
        sSql = "Ϋ"
        Db_Data_Execute(Us_Sql_SELECT_ID_FROM_BADLIST, sSql)

        bResult = Global.Support.Database.ResultTable.Rows.Count > 0
        If bResult = True Then
            ' Only the first row's ID column is used, even if several rows match.
            lResult = CLng(Global.Support.Database.ResultTable.Rows(0).Item("ID"))
        End If

        Return lResult
    End Function

    Public Function OutputInputImport_Helper_IsInBadList(ByVal sUrl As String) As Boolean
        Dim bResult As Boolean
        Dim sSQL As Object
        Dim bResultDb As Boolean

        bResult = False

        ' Quotes are doubled the same way; BadListId picks which bad list is checked.
        sSQL = Us_Sql_IS_URL_IN_BADLIST & Replace(sUrl, "'", "''") & Us_Sql_IS_URL_IN_BADLIST_LIST_ID & CStr(BadListId)
        Db_Data_Execute(Us_Sql_SELECT_COUNT_FROM, sSQL)
        bResultDb = Global.Support.Database.ResultTable.Rows.Count > 0

        ' Any returned row counts as a bad-list hit.
        If bResultDb = True Then
            bResult = True
        End If

        Return bResult
    End Function

    Public Sub OutputInputImport_Process_Write(ByRef asArray() As String)
        Dim sSQL As String
        Dim i As Integer
        Dim bActive As Boolean
        Dim bActiveString As Boolean

        ' A Nothing array produces no inserts and no message.
        If IsNothing(asArray) = True Then
            Exit Sub
        End If

        ' Each element is written as its own insert. Tweets records carry TargetKeywordTypeId and
        ' Urls records carry TargetUrlTypeId.
        For i = 0 To asArray.Count - 1
            ' The input type is read again for each element rather than once before the loop.
            bActive = OutputInput_Interface_cmbInputType_Get() = "Tweets"
            If bActive = True Then
                bActiveString = _state.Language = "New"
                If bActiveString = True Then
                    sSQL = "+)'" & CStr(TargetCategoryId) & ";,'" & CStr(_state.TargetKeywordTypeId) & ";,'" & Replace(asArray(i), "'", "''") & ";,'"
                Else
                    sSQL = "+)'" & CStr(TargetCategoryId) & ";,'" & CStr(_state.TargetKeywordTypeId) & ";,'" & Replace(asArray(i), "'", "''") & ";,'"
                End If
            Else
                ' Only "Urls" builds a record in this branch. Any other type reaches the insert
                ' without assigning sSQL during that pass.
                bActiveString = OutputInput_Interface_cmbInputType_Get() = "Urls"
                If bActiveString = True Then
                    bActive = _state.Language = "New"
                    If bActive = True Then
                        sSQL = "+)'" & CStr(TargetCategoryId) & ";,'" & CStr(_state.TargetUrlTypeId) & ";,'" & Replace(asArray(i), "'", "''") & ";,'"
                    Else
                        sSQL = "+)'" & CStr(TargetCategoryId) & ";,'" & CStr(_state.TargetUrlTypeId) & ";,'" & Replace(asArray(i), "'", "''") & ";,'"
                    End If
                End If
            End If
            ' One Db_Data_Execute call per element, so N items issue N separate inserts.
            Db_Data_Execute(Us_Sql_INSERT, sSQL)
        Next
    End Sub

    Public Sub OutputInput_Interface_chkBaseOutputInput_Fill(ByVal bValue As Boolean)
        EnableCheckBox.Checked = bValue
    End Sub
End Class
End Namespace
