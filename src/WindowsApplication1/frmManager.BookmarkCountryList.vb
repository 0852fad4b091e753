' Keeps a bookmarked country and category, an on/off switch and a saved view mode in the database,
' and restores them when the form loads. Bookmark_Process_Fill reads these settings in a series of
' queries. Bookmark_Process_Initialize then moves the country and category selections to the
' bookmarked rows. The country methods share CountryRow, CountryId and countryTable through
' _state, so a row index is always set before a Fill reads it. Every query shares
' Database.ResultTable, so each result is read before the next Db_Data_Execute call replaces it.
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    Private ImportFileDialog As System.Windows.Forms.OpenFileDialog
    Private ImportCombo As System.Windows.Forms.ComboBox
    Private WithEvents fillButton As System.Windows.Forms.Button
    Private DetailTab As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Only the value 1 makes Bookmark_Process_Initialize restore the bookmark. A null column is
    ''' stored as 0.
    ''' </summary>
    Private BookmarkOnFlag As Integer
    Private SavedCountryName As String
    ''' <summary>
    ''' Holds -1 when no category is bookmarked, and Bookmark_Process_Initialize then skips the
    ''' category restore.
    ''' </summary>
    Private SavedCategoryId As Long
    ''' <summary>
    ''' Row source for Country_Process_DoFill and Country_Process_GoToCountry. _state.CountryRow is
    ''' an index into it.
    ''' </summary>
    Private countryTable As DataTable
    ''' <summary>
    ''' Bookmark_Process_SetBookmark saves this as the bookmarked category.
    ''' </summary>
    Private currentId As Long
    Private commandText As String

#Region "Bookmark"

#Region "Process"

#Region "Initialize"
    Public Sub Bookmark_Process_Initialize()
        Bookmark_Process_Fill()
        ' Fill must run first because it loads BookmarkOnFlag, BookmarkCountryId and SavedCategoryId.
        ' The saved selection is restored only when the switch reads 1.
        If Me.BookmarkOnFlag = 1 Then
            If Me._state.BookmarkCountryId > -1 Then
                Me._state.CountryId = Me._state.BookmarkCountryId
                Me.SavedCountryName = Country_Helper_GetCountryNameFromId(Me._state.BookmarkCountryId)
                ' GoToCountry sets CountryRow before Country_Process_Fill reads the row at that
                ' index.
                Country_Process_GoToCountry(Country_Helper_GetCountryNameFromId(Me._state.BookmarkCountryId))
                Call Country_Process_Fill()
            Else
                ' With no bookmarked country, the selection falls back to the first row of
                ' countryTable.
                Me._state.CountryRow = 0
            End If

            If Me.SavedCategoryId > -1 Then
                Me._state.BookmarkCategoryName = Category_Helper_GetCategoryNameFromId(Me.SavedCategoryId)
                ' CountryId is set back to the bookmarked country here, because the country Fill
                ' above may have taken it from countryTable's row.
                Me._state.CountryId = Me._state.BookmarkCountryId
                Category_Process_GoToCategory(Category_Helper_GetCategoryNameFromId(Me.SavedCategoryId))
                Category_Process_Fill()
            Else
                Me._state.CategoryRow = 0
            End If
        End If

        ' This check sits outside the BookmarkOnFlag test, so the saved compact view is restored
        ' even when the bookmark switch is off.
        If Me._state.SavedViewMode = 1 Then
            UrlResearch_Resize_Process_ViewMode()
        End If

    End Sub
#End Region

#Region "Fill"
    Public Sub Bookmark_Process_Fill()

        Me.commandText = AssemblyResolver.ComposeText(7, 4L, 1261709046)
        Db_Data_Execute(AssemblyResolver.ComposeText(0, 9L, 1261713303), Me.commandText)
        ' When the query returns no row, BookmarkOnFlag keeps its previous value and the check box
        ' is not touched.
        If Database.ResultTable.Rows.Count > 0 Then
            If Not IsDBNull(Database.ResultTable.Rows(0).Item(AssemblyResolver.ComposeText(4, 14L, 1261715163))) Then
                Me.BookmarkOnFlag = CInt(Database.ResultTable.Rows(0).Item(AssemblyResolver.ComposeText(4, 5L, 1261715163)))
            Else
                Me.BookmarkOnFlag = 0
            End If
            Bookmark_Interface_chkOn_Fill(CBool(Me.BookmarkOnFlag))
        End If

        ' If this query returns no row, BookmarkCountryId keeps whatever value it held before.
        Me.commandText = AssemblyResolver.ComposeText(7, 0L, 1261708545)
        Db_Data_Execute(AssemblyResolver.ComposeText(6, 0L, 1261713297), Me.commandText)
        If Database.ResultTable.Rows.Count > 0 Then
            If Not IsDBNull(Database.ResultTable.Rows(0).Item(AssemblyResolver.ComposeText(8, 9L, 1261715159))) Then
                Me._state.BookmarkCountryId = CLng(Database.ResultTable.Rows(0).Item(AssemblyResolver.ComposeText(7, 10L, 1261715160)))
            Else
                Me._state.BookmarkCountryId = -1
            End If
        End If

        Me.commandText = AssemblyResolver.ComposeText(5, 1L, 1261708624)
        Db_Data_Execute(AssemblyResolver.ComposeText(5, 9L, 1261713298), Me.commandText)
        If Database.ResultTable.Rows.Count > 0 Then
            If Not IsDBNull(Database.ResultTable.Rows(0).Item(AssemblyResolver.ComposeText(8, 10L, 1261715159))) Then
                Me.SavedCategoryId = CLng(Database.ResultTable.Rows(0).Item(AssemblyResolver.ComposeText(8, 13L, 1261715159)))
            Else
                Me.SavedCategoryId = -1
            End If
        End If

        ' This runs even when either id is -1, so the label shows whatever the name helpers return
        ' for -1.
        Bookmark_Interface_lblCurrentCategory_Fill(Country_Helper_GetCountryNameFromId(Me._state.BookmarkCountryId) & AssemblyResolver.ComposeText(8, 14L, 1261708779) & Category_Helper_GetCategoryNameFromId(Me.SavedCategoryId))

        Me.commandText = AssemblyResolver.ComposeText(8, 14L, 1261708773)
        Db_Data_Execute(AssemblyResolver.ComposeText(4, 4L, 1261713299), Me.commandText)
        If Database.ResultTable.Rows.Count > 0 Then
            ' Unlike the earlier reads, this one has no DBNull branch and keeps the old mode when
            ' no row comes back.
            Me._state.SavedViewMode = CInt(Database.ResultTable.Rows(0).Item(AssemblyResolver.ComposeText(8, 8L, 1261715159)))
        End If

        Country_Interface_CmbCountry_Fill(Country_Helper_GetCountryNameFromId(Me._state.BookmarkCountryId))
        ' This yields -1 if SavedCountryName names no known country.
        Me._state.CountryId = Country_Helper_GetCountryId(Me.SavedCountryName)

        ' This resets CategoryRow to 0 and reloads the country from CountryRow, then refreshes
        ' both category lists.
        Country_Process_Fill()

    End Sub


#End Region

#Region "Update"
    Public Sub Bookmark_Process_UpdateCheckedChanged()
        Dim bOrder As String
        Dim sSQL As String
        If Me.Bookmark_Interface_chkOn_Get Then
            bOrder = "1"
        Else
            bOrder = "0"
        End If

        ' The flag is placed as a literal "1" or "0" between two fixed fragments, so no user text
        ' enters this statement.
        sSQL = AssemblyResolver.ComposeText(7, 5L, 1261708349) & bOrder & AssemblyResolver.ComposeText(8, 14L, 1261708306)
        Db_Data_Execute(AssemblyResolver.ComposeText(2, 12L, 1261713339), sSQL)
    End Sub
    Public Sub Bookmark_Process_ViewModeUpdateCheckedChanged()
        Dim sViewMode As String
        Dim sSQL As String
        ' 1 is the compact view, which Bookmark_Process_Initialize restores at load.
        sViewMode = If(ViewMode = strMINI, "1", "0")

        sSQL = AssemblyResolver.ComposeText(4, 0L, 1261708350) & sViewMode & AssemblyResolver.ComposeText(3, 12L, 1261708361)
        Db_Data_Execute(AssemblyResolver.ComposeText(1, 9L, 1261713336), sSQL)
    End Sub

    Public Sub Bookmark_Process_SetBookmark()

        Dim sSQL As String

        ' Two separate writes store the country and the category. A failure between them would
        ' leave one bookmark value updated and the other not.
        sSQL = AssemblyResolver.ComposeText(8, 3L, 1261708338) & CStr(Me._state.CountryId) & AssemblyResolver.ComposeText(6, 12L, 1261708420)
        Db_Data_Execute(AssemblyResolver.ComposeText(7, 6L, 1261713342), sSQL)
        sSQL = AssemblyResolver.ComposeText(0, 6L, 1261708346) & CStr(Me.currentId) & AssemblyResolver.ComposeText(7, 14L, 1261708539)
        Db_Data_Execute(AssemblyResolver.ComposeText(3, 3L, 1261713338), sSQL)
        ' This label is built as category, separator, country from the current combo box text,
        ' while Bookmark_Process_Fill builds it as country, separator, category from the stored
        ' ids.
        Bookmark_Interface_lblCurrentCategory_Fill(Me.Category_Interface_CmbNameCategory_Get + AssemblyResolver.ComposeText(3, 2L, 1261708086) + Me.Country_Interface_CmbCountry_Get)

    End Sub

#End Region

#End Region

#Region "Interface"

    Public Sub Bookmark_Interface_chkOn_Fill(ByVal bValue As Boolean)
        Me.GetEnabledCheckBox().Checked = bValue
    End Sub
    Public Function Bookmark_Interface_chkOn_Get() As Boolean
        ' CheckState converts to 0 for Unchecked, 1 for Checked and 2 for Indeterminate, so both
        ' Checked and Indeterminate read as True.
        Return CBool(Me.GetEnabledCheckBox().CheckState)
    End Function

    Public Sub Bookmark_Interface_lblCurrentCategory_Fill(ByVal sCurrentCategory As String)
        Me.GetTotalLabel().Text = sCurrentCategory
    End Sub
    Public Function Bookmark_Interface_lblCurrentCategory_Get() As String
        Return AssemblyResolver.NormalizeText(Me.GetTotalLabel().Text, 316, 361)
    End Function


#End Region

#End Region

#Region "Country"

#Region "Process"

    ''' <summary>
    ''' This handler is wired to CategoryComboBox.SelectedIndexChanged.
    ''' </summary>
    Private Sub CountryComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryComboBox.SelectedIndexChanged
        ' The row index is moved before Country_Process_Fill. DoFill then overwrites CountryId
        ' from that row whenever the table has rows.
        Call Me.Country_Process_GoToCountry(Me.Country_Interface_CmbCountry_Get)
        Me._state.CountryId = Country_Helper_GetCountryId(Me.Country_Interface_CmbCountry_Get)

        Call Country_Process_Fill()
    End Sub

    Public Sub Country_Process_Initialize()

        ' -1 marks no country until Country_Process_Fill takes the id from the current row of
        ' countryTable.
        Me._state.CountryId = -1
        Country_Process_Fill()
        Country_Process_FillOpt()
        ' Country_Process_Fill has already run these two category methods, so they run twice
        ' during initialization.
        Call Category_Process_Fill()
        Call Category_Process_FillOpt()
        Country_Edit_Process_Initialize()

    End Sub

    Public Sub Country_Process_Fill()
        ' Resetting CategoryRow puts the category selection on the first row for the newly chosen
        ' country.
        Me._state.CategoryRow = 0

        Country_Process_DoFill()
        Call Category_Process_Fill()
        Call Category_Process_FillOpt()
    End Sub

    Public Sub Country_Process_DoFill()
        ' An empty country table leaves CountryId and the combo box exactly as they were.
        If Me.countryTable.Rows.Count > 0 Then
            ' CountryRow is used as a row index here, so it must stay within 0 to Rows.Count - 1.
            ' Country_Process_GoToCountry keeps it there by falling back to 0.
            Me._state.CountryId = CLng(Me.countryTable.Rows(CInt(Me._state.CountryRow))(AssemblyResolver.ComposeText(6, 8L, 1261708086)))
            Country_Interface_CmbCountry_Fill(CStr(Me.countryTable.Rows(CInt(Me._state.CountryRow))(AssemblyResolver.ComposeText(8, 9L, 1261708043))))
        End If
    End Sub
    Public Sub Country_Process_FillOpt()
        Dim sSQL As String

        Dim row As Integer

        ' The combo box is cleared first so that repeated calls do not append duplicate entries.
        ' If the query returns no rows, the list stays empty.
        Country_Interface_CmbCountry_Clear()


        sSQL = AssemblyResolver.ComposeText(7, 8L, 1261708047)

        Db_Data_Execute(AssemblyResolver.ComposeText(0, 3L, 1261713303), sSQL)
        For row = 0 To Database.ResultTable.Rows.Count - 1
            Country_Interface_CmbCountry_Add(CStr(Database.ResultTable.Rows(row).Item(AssemblyResolver.ComposeText(1, 10L, 1261708034))))
        Next

    End Sub
    Public Sub Country_Process_GoToCountry(ByVal sCountry As String)

        Dim j As Integer

        Me._state.CountryRow = 0
        For j = 0 To Me.countryTable.Rows.Count - 1
            ' The scan stops at the first row whose name equals sCountry. With three rows and a
            ' match in the third, CountryRow becomes 2.
            If Me.countryTable.Rows(CInt(j)).Item(AssemblyResolver.ComposeText(5, 15L, 1261708038)) = sCountry Then
                Me._state.CountryRow = j
                Exit Sub
            End If
        Next

        ' When no row matches, CountryRow is 0, so DoFill shows the first country rather than
        ' indexing out of range.
        Me._state.CountryRow = 0

    End Sub
    Public Function Country_Helper_GetCountryId(ByVal sCountry As String) As Long
        Dim lId As Long
        Dim sSQL As String

        lId = -1

        ' Each single quote is doubled so the name stays inside the SQL string literal, for
        ' example a'b becomes a''b.
        sSQL = AssemblyResolver.ComposeText(3, 12L, 1261708152) & Replace(sCountry, "'", "''") & AssemblyResolver.ComposeText(5, 10L, 1261713331)
        Db_Data_Execute(AssemblyResolver.ComposeText(2, 3L, 1261713301), sSQL)
        If Database.ResultTable.Rows.Count > 0 Then

            ' When several rows match, only the first row's id is returned. With no match the
            ' result stays -1.
            lId = CLng(Database.ResultTable.Rows(0)(AssemblyResolver.ComposeText(4, 5L, 1261708084)))

        End If

        Return lId

    End Function
#End Region

#End Region

End Class
End Namespace
