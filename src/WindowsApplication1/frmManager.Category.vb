' Manages the category list of the applied software on the manager form, both through ad hoc
' queries and through a cached table. Category_Data_Open fills categoryTable through the shared
' adapter, and the move and go-to methods then change _state.CategoryRow, an index into that
' table. Category_Process_DoFill reads the row at that index into the name combo, SelectText and
' currentId. The helper functions query the database through Db_Data_Execute and read the shared
' Database.ResultTable, so each helper's result must be read before the next query replaces it.
Imports Mono.Data.Sqlite
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the category at CategoryRow, set by Category_Process_DoFill.
    ''' </summary>
    Private SelectText As String
    Private command As SqliteCommand
    ''' <summary>
    ''' Cached categories of the applied software; CategoryRow indexes its rows.
    ''' </summary>
    Private categoryTable As DataTable
    Private CategoryCount As Long
    ''' <summary>
    ''' Saved by Category_Data_Open and reused by Category_Data_Requery, so Requery needs Open to
    ''' have run first.
    ''' </summary>
    Private CategoryQueryText As String

#Region ""
    Sub Category_Process_FillOpt()
        Dim sTSQL As String
        Dim iIndex, iCount As Integer

        Me.Category_Interface_CmbNameCategory_Clear()

        ' CountryId is used here as the software id, so only categories of the applied software
        ' are listed.
        sTSQL = "SELECT * FROM [CATEGORY] WHERE " & Me._state.CONST_CAT_FLD_SOFTWARE & " = " & Me._state.CountryId
        Me.Db_Data_Execute("SELECT", sTSQL)

        iIndex = 0
        ' Names are added in the order the rows come back; with no rows the count is -1 and the
        ' loop adds nothing.
        iCount = Database.ResultTable.Rows.Count - 1

        While (iIndex <= iCount)
            Me.Category_Interface_CmbNameCategory_Add(CStr(Database.ResultTable.Rows(iIndex)(Me._state.CONST_CAT_FLD_NAME)))
            iIndex = iIndex + 1
        End While

    End Sub
    ''' <summary>
    ''' DoFill runs first so the category table, currentId and the count label are current before
    ''' the keyword, URL and import options are refreshed.
    ''' </summary>
    Sub Category_Process_Fill()

        Call Me.Category_Process_DoFill()
        Call Me.Category_RecordCount_lblRecordCountCategory_Fill()
        Call Me.FillKeywordTypeCombo()
        Call Me.LoadUrlTypeData()
        Call Me.Keyword_Process_Reset()
        Call Me.Keyword_Process_Fill()
        Call Me.Url_Process_Reset()
        Call Me.Url_Process_Fill()
        Call Me.OutputInputImport_Process_PopulateOption()

    End Sub
    Sub Category_Process_DoFill()

        Dim bIsCategoryAvailable As Boolean

        ' Blanking the combo first leaves it empty when the reloaded table has no rows.
        Call Me.Category_Process_Clear()
        Call Me.Category_Data_Open()
        bIsCategoryAvailable = categoryTable.Rows.Count > 0
        ' The row at CategoryRow is read only when a row exists; a CategoryRow past the reloaded
        ' rows falls back to the first row.
        If Me._state.CategoryRow >= categoryTable.Rows.Count Then Me._state.CategoryRow = 0
        If bIsCategoryAvailable = True Then
            Me.SelectText = categoryTable.Rows(Me._state.CategoryRow)(Me._state.CONST_CAT_FLD_NAME)
            Me.Category_Interface_CmbNameCategory_Fill(categoryTable.Rows(Me._state.CategoryRow)(Me._state.CONST_CAT_FLD_NAME))
            Me.currentId = categoryTable.Rows(Me._state.CategoryRow)(Me._state.CONST_CAT_FLD_ID)
        End If

    End Sub
    ''' <summary>
    ''' Empties the name combo and refreshes the record count label.
    ''' </summary>
    Sub Category_Process_Clear()

        Call Me.Category_Interface_CmbNameCategory_Fill("")
        Call Me.Category_RecordCount_lblRecordCountCategory_Fill()

    End Sub
    Sub Category_Process_GoToCategory(ByVal sCategory As String)

        Dim iIndex As Integer
        Dim iCount As Integer
        Dim bIsActive As Boolean

        ' Example: with rows A, B and C, "B" stops the loop at index 1, so CategoryRow becomes 1;
        ' "D" runs iIndex to 3, past iCount 2, so CategoryRow becomes 0.
        Me._state.CategoryRow = 0

        iIndex = 0
        iCount = categoryTable.Rows.Count - 1

        While (iIndex <= iCount)
            ' The match is exact; when no row matches, CategoryRow falls back to the first row.
            bIsActive = categoryTable.Rows(iIndex)(Me._state.CONST_CAT_FLD_NAME) = sCategory
            If bIsActive = True Then
                Exit While
            End If
            iIndex = iIndex + 1
        End While

        If iIndex > iCount Then
            Me._state.CategoryRow = 0
        Else
            Me._state.CategoryRow = CLng(iIndex)
        End If

    End Sub
    Function Category_Helper_GetCurId() As Long

    End Function
    ''' <summary>
    ''' Returns False when no software is applied or when the combo's name already exists for the
    ''' applied software; otherwise it returns True. Each failure shows a message.
    ''' </summary>
    Function Category_Helper_IsValid() As Boolean

        Dim bIsValid, bIsAvailable As Boolean

        bIsValid = True

        ' A CountryId of -1 means no software is applied; Exit Function then returns the default
        ' False.
        If Me._state.CountryId = -1 Then
            MsgBox("No software is applied" & _
                   vbCr & "Please apply a software first" _
                   )
            bIsValid = False
        End If

        If bIsValid = False Then
            Exit Function
        End If

        If Me.Category_Helper_IsCategoryAvailable(Me.Category_Interface_CmbNameCategory_Get) = True Then
            MsgBox("This category is already available")
            bIsValid = False
            GoTo Final
        End If

Final:
        Return bIsValid

    End Function
    ''' <summary>
    ''' Returns the id of the first category with this name under the applied software, or -1 when
    ''' none matches. Single quotes are doubled for the SQL literal, so O'Brien is sent as O''Brien.
    ''' </summary>
    Function Category_Helper_GetCategoryIdFromName(ByVal sValue As String) As Long

        Dim sTSQL As String
        Dim bIsAvailable As Boolean
        Dim lngResult As Long

Initialize:
        lngResult = -1

Process:
        sTSQL = "SELECT * FROM [CATEGORY] " & _
                "WHERE " & Me._state.CONST_CAT_FLD_NAME & " = " & "'" & Replace(sValue, "'", "''") & "' AND " & Me._state.CONST_CAT_FLD_SOFTWARE & " = " & Me._state.CountryId
        Me.Db_Data_Execute("SELECT", sTSQL)
        bIsAvailable = Database.ResultTable.Rows.Count > 0
        If bIsAvailable = False Then
            GoTo Final
        End If

        lngResult = Database.ResultTable.Rows(0)(Me._state.CONST_CAT_FLD_ID)

Final:
        Return lngResult

    End Function
    ''' <summary>
    ''' Looks up by id alone, with no software filter; when no row matches, the uninitialized String
    ''' returns Nothing.
    ''' </summary>
    Function Category_Helper_GetCategoryNameFromId(ByVal iValue As Long) As String

        Dim sTSQL As String
        Dim bIsAvailable As Boolean
        Dim lngResult As String

Initialize:
Process:
        sTSQL = "SELECT * FROM [CATEGORY] " & _
                "WHERE " & _state.CONST_CAT_FLD_ID & " = " & iValue
        Me.Db_Data_Execute("SELECT", sTSQL)
        bIsAvailable = Database.ResultTable.Rows.Count > 0
        If bIsAvailable = False Then
            GoTo Final
        End If

        lngResult = Database.ResultTable.Rows(0)(Me._state.CONST_CAT_FLD_NAME)

Final:
        Return lngResult
    End Function
    Function Category_Helper_IsCategoryAvailable(ByVal sNameCategory As String) As Boolean

        Dim sTSQL As String
        Dim bIsAvailable As Boolean
        Dim bResult As Boolean

Initialize:
        bResult = False
        ' Clearing the shared result table first means no rows from an earlier query remain if
        ' this query returns none.
        Database.ResultTable.Clear()

Process:
        sTSQL = "SELECT * FROM [CATEGORY] " & _
                "WHERE " & _state.CONST_CAT_FLD_NAME & " = " & "'" & Replace(sNameCategory, "'", "''") & "' AND " & _state.CONST_CAT_FLD_SOFTWARE & " = " & Me._state.CountryId
        Me.Db_Data_Execute("SELECT", sTSQL)
        bIsAvailable = Database.ResultTable.Rows.Count > 0
        If bIsAvailable = False Then
            GoTo Final
        End If

        bResult = True

Final:
        Return bResult

    End Function
    ''' <summary>
    ''' The combo name is first turned into an id; an unknown name yields -1, so the query then
    ''' looks for id -1.
    ''' </summary>
    Function Category_Helper_IsCategoryApplied() As Boolean

        Dim sTSQL As String
        Dim bIsAvailable As Boolean
        Dim bResult As Boolean
Initialize:
        bResult = False

Process:
        sTSQL = "SELECT * FROM [CATEGORY] " & _
                "WHERE " & _state.CONST_CAT_FLD_ID & " = " & Me.Category_Helper_GetCategoryIdFromName(Me.Category_Interface_CmbNameCategory_Get)

        Me.Db_Data_Execute("SELECT", sTSQL)
        bIsAvailable = Database.ResultTable.Rows.Count > 0
        If bIsAvailable = False Then
            MsgBox("No record is available")
            GoTo Final
        End If

        bResult = True

Final:

        Return bResult

    End Function
    ''' <summary>
    ''' Unlike the overload taking a name, this checks the combo's name against categories of every
    ''' software.
    ''' </summary>
    Function Category_Helper_IsCategoryAvailable() As Boolean

        Dim sTSQL As String
        Dim bIsAvailable, bResult As Boolean

Initialize:
        bResult = False

Process:
        sTSQL = "SELECT * FROM CATEGORY" & _
                " WHERE " & _state.CONST_CAT_FLD_NAME & _
                " = " & "'" & Replace(Me.Category_Interface_CmbNameCategory_Get, "'", "''") & "'"

        Me.Db_Data_Execute("SELECT", sTSQL)
        bIsAvailable = Database.ResultTable.Rows.Count > 0
        If bIsAvailable = False Then
            GoTo Final
        End If

        bResult = True

Final:
        Return bResult

    End Function
#End Region


#Region "Category_Data"

    Sub Category_Data_Initialize()

    End Sub
    Sub Category_Data_Open()

        ' Fill adds rows to whatever the table already holds, so clearing first keeps rows from
        ' piling up on each reload.
        Call Me.Category_Data_Clear()

        CategoryQueryText = "SELECT * FROM [CATEGORY] WHERE " & Me._state.CONST_CAT_FLD_SOFTWARE & " = " & Me._state.CountryId

        With Me

            command.Connection = Database.Connection

            command.CommandText = CategoryQueryText

            ._state.Adapter.SelectCommand = command

            ._state.Adapter.SelectCommand.ExecuteNonQuery()

            ._state.Adapter.Fill(categoryTable)

            ' Keeps CategoryCount in step with the rows just loaded.
            Me.Category_Data_GetRecordCount()

        End With

    End Sub
    Sub Category_Data_Clear()

        categoryTable.Clear()

    End Sub
    ''' <summary>
    ''' Re-runs the saved query and, unlike Open, resets CategoryRow to the first row.
    ''' </summary>
    Sub Category_Data_Requery()

        With Me

            ._state.CategoryRow = 0

            categoryTable.Clear()

            command.Connection = Database.Connection

            command.CommandText = CategoryQueryText

            ._state.Adapter.SelectCommand = command
            ._state.Adapter.SelectCommand.ExecuteNonQuery()

            ._state.Adapter.Fill(categoryTable)

            Me.Category_Data_GetRecordCount()

        End With

    End Sub
    Sub Category_Data_MoveFirst()

    End Sub
    Sub Category_Data_MoveLast()

    End Sub
    ''' <summary>
    ''' Wraps around: with 3 rows, a CategoryRow of 2 goes back to 0.
    ''' </summary>
    Sub Category_Data_MoveNext()

        Dim bIsValid As Boolean

        With Me

            bIsValid = ._state.CategoryRow < (categoryTable.Rows.Count - 1)

            If bIsValid = True Then

                ._state.CategoryRow = ._state.CategoryRow + 1

            Else

                ._state.CategoryRow = 0

            End If

        End With

    End Sub
    ''' <summary>
    ''' Wraps around: with 3 rows, a CategoryRow of 0 goes to 2; with no rows it becomes -1.
    ''' </summary>
    Sub Category_Data_MovePrevious()

        Dim bIsValid As Boolean

        With Me

            bIsValid = ._state.CategoryRow = 0

            If bIsValid = True Then

                ._state.CategoryRow = categoryTable.Rows.Count - 1

            Else

                ._state.CategoryRow = ._state.CategoryRow - 1

            End If

        End With

    End Sub
    Sub Category_Data_GetCurrentId()
        ' CategoryRow must point to an existing row.
        Me.currentId = categoryTable.Rows(_state.CategoryRow)(_state.CONST_CAT_FLD_ID)

    End Sub
    ''' <summary>
    ''' Counts only the rows of the cached table, not the whole CATEGORY table.
    ''' </summary>
    Sub Category_Data_GetRecordCount()

        CategoryCount = categoryTable.Rows.Count

    End Sub

#End Region

End Class
End Namespace
