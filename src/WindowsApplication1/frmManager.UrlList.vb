' Runs the URL-list command selector on the manager form. It fills the selector with command
' names, reacts when the selection changes, and sends the apply button to the handler whose text
' matches the current choice. The delete wrappers run a data operation, refill the grid with
' Url_Process_Fill, reselect and scroll to the row stored in UrlGridRowIndex, then call
' Url_Process_FillFromGrid. The refill has to come before the reselect, because the index is
' applied to the refilled rows. A separate check runs a query and returns False when the first
' row's Keyword is below 500.
Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The option list is filled only for the three Alexa commands, while the note is refilled on
    ''' every selection change.
    ''' </summary>
    Private Sub OnUrlListSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeSelector.SelectedIndexChanged
        If Url_List_Interface_CmbCommandUrlList_Get() = "Alexa Update" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Alexa Data" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Alexa Info" Then
            Url_List_Move_Process_FillOpt()
        End If
        UrlList_Main_Process_FillNote()
    End Sub

    ''' <summary>
    ''' The branches test the current selector text in order and exit after the first match, so any
    ''' text matched by an earlier branch never reaches a later one.
    ''' </summary>
    Private Sub RunUrlListCommand(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton3.Click
        If Url_List_Interface_CmbCommandUrlList_Get() = "Domain Whois" Then
            MsgBox("Not currently implemented.")
            Exit Sub
        End If
        If Url_List_Interface_CmbCommandUrlList_Get() = "Alexa Update" Then
            Url_List_Event_Process_Alexa()
            Exit Sub
        End If
        If Url_List_Interface_CmbCommandUrlList_Get() = "Insert Current" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Insert Cell" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Insert Below" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Insert Above" Then
            Url_List_Move_Event_Process_Move()
            Exit Sub
        End If
        If Url_List_Interface_CmbCommandUrlList_Get() = "Hide" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Show All" Then
            Url_List_Navigate_Event_Navigate()
            Exit Sub
        End If
        ' Text that matches no branch does nothing. For example, "Alexa Data" and "Alexa Info" are
        ' added to the selector but are not tested here.
        If Url_List_Interface_CmbCommandUrlList_Get() = "Reduce" Then
            Url__ReduceToRootUrl_Event_Do()
            Exit Sub
        End If
        If Url_List_Interface_CmbCommandUrlList_Get() = "Open" Then
            Url_Others_Select_Event_Process_Select()
            Exit Sub
        End If
        If Url_List_Interface_CmbCommandUrlList_Get() = "Search" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Refine Search" Then
            Url_Others_Output_Event_Output()
            Exit Sub
        End If
        ' The third condition reads the other selector. When that selector shows "Open...", the
        ' view handler runs for any list command not matched above.
        If Url_List_Interface_CmbCommandUrlList_Get() = "Whois" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "View" Or _
        Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Open..." Then
            Url_Others_View_Event_View()
            Exit Sub
        End If
        ' "  Move/Copy" with two leading spaces is a different string from "Move/Copy" below, and
        ' only the exact text decides which handler runs.
        If Url_List_Interface_CmbCommandUrlList_Get() = "  Move/Copy" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Analyse" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Export" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "HTML" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Title" Or _
        Url_List_Interface_CmbCommandUrlList_Get() = "Excel" Then
            Url_Others_Order_Event_Order()
            Exit Sub
        End If
        If Url_List_Interface_CmbCommandUrlList_Get() = "Move/Copy" Then
            Url_Others_Move_Event_Move()
            Exit Sub
        End If
        If Url_List_Interface_CmbCommandUrlList_Get() = "Delete Duplicates" Then
            RunDeleteDuplicateAndFill()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The grid refills after the update so that the new values appear.
    ''' </summary>
    Public Sub Url_List_Event_Process_Alexa()
        Url_List_UpdateAlexa_Process_Start()
        Url_Process_Fill()
    End Sub

    ''' <summary>
    ''' Adds the 22 command names in alphabetical order. Each text must match the strings compared
    ''' in the apply handler exactly, or the branch for that command will not run.
    ''' </summary>
    Public Sub Url_List_Process_Initialize()
        Url_List_Interface_CmbCommandUrlList_Add("Alexa Data")
        Url_List_Interface_CmbCommandUrlList_Add("Alexa Info")
        Url_List_Interface_CmbCommandUrlList_Add("Alexa Update")
        Url_List_Interface_CmbCommandUrlList_Add("Analyse")
        Url_List_Interface_CmbCommandUrlList_Add("Domain Whois")
        Url_List_Interface_CmbCommandUrlList_Add("Excel")
        Url_List_Interface_CmbCommandUrlList_Add("Export")
        Url_List_Interface_CmbCommandUrlList_Add("Hide")
        Url_List_Interface_CmbCommandUrlList_Add("HTML")
        Url_List_Interface_CmbCommandUrlList_Add("Insert Above")
        Url_List_Interface_CmbCommandUrlList_Add("Insert Below")
        Url_List_Interface_CmbCommandUrlList_Add("Insert Cell")
        Url_List_Interface_CmbCommandUrlList_Add("Insert Current")
        Url_List_Interface_CmbCommandUrlList_Add("Move/Copy")
        Url_List_Interface_CmbCommandUrlList_Add("Open")
        Url_List_Interface_CmbCommandUrlList_Add("Reduce")
        Url_List_Interface_CmbCommandUrlList_Add("Refine Search")
        Url_List_Interface_CmbCommandUrlList_Add("Search")
        Url_List_Interface_CmbCommandUrlList_Add("Show All")
        Url_List_Interface_CmbCommandUrlList_Add("Title")
        Url_List_Interface_CmbCommandUrlList_Add("View")
        Url_List_Interface_CmbCommandUrlList_Add("Whois")
    End Sub

    ''' <summary>
    ''' Only "Delete" and "Keep" pass a mode to Url_Process_Delete. Any other selector text skips
    ''' the deletion but still refills and reselects.
    ''' </summary>
    Public Sub Url_Event_Process_Delete()
        Dim rowExists As Boolean
        If Url_Interface_CmbCommandUrl_Get() = "Delete" Then
            Url_Process_Delete("Delete")
        ElseIf Url_Interface_CmbCommandUrl_Get() = "Keep" Then
            Url_Process_Delete("Keep")
        End If
        Url_Process_Fill()
        ' UrlGridRowIndex is the row index to reselect after the grid refills. The check keeps it in
        ' range, for example 5 rows and UrlGridRowIndex 5 selects nothing. It also keeps the value
        ' small enough for CInt.
        rowExists = GetResultsGrid().Rows.Count > UrlGridRowIndex
        If rowExists Then
            GetResultsGrid().Rows(CInt(UrlGridRowIndex)).Selected = True
            GetResultsGrid().FirstDisplayedScrollingRowIndex = CInt(UrlGridRowIndex)
        End If
        Url_Process_FillFromGrid()
    End Sub
    ''' <summary>
    ''' Follows the same refill-then-reselect order as Url_Event_Process_Delete, after removing
    ''' accepted rows.
    ''' </summary>
    Public Sub Url_Event_Process_DeleteAccepted()
        Dim rowExists As Boolean
        Url_Process_DeleteAccepted()
        Url_Process_Fill()
        rowExists = GetResultsGrid().Rows.Count > UrlGridRowIndex
        If rowExists Then
            GetResultsGrid().Rows(CInt(UrlGridRowIndex)).Selected = True
            GetResultsGrid().FirstDisplayedScrollingRowIndex = CInt(UrlGridRowIndex)
        End If
        Url_Process_FillFromGrid()
    End Sub
    ''' <summary>
    ''' Same pattern, applied to rejected rows.
    ''' </summary>
    Public Sub Url_Event_Process_DeleteRejected()
        Dim rowExists As Boolean
        Url_Process_DeleteRejected()
        Url_Process_Fill()
        rowExists = GetResultsGrid().Rows.Count > UrlGridRowIndex
        If rowExists Then
            GetResultsGrid().Rows(CInt(UrlGridRowIndex)).Selected = True
            GetResultsGrid().FirstDisplayedScrollingRowIndex = CInt(UrlGridRowIndex)
        End If
        Url_Process_FillFromGrid()
    End Sub
    ''' <summary>
    ''' Same pattern, applied to empty rows.
    ''' </summary>
    Public Sub Url_Event_Process_DeleteEmpty()
        Dim rowExists As Boolean
        Url_Process_DeleteEmpty()
        Url_Process_Fill()
        rowExists = GetResultsGrid().Rows.Count > UrlGridRowIndex
        If rowExists Then
            GetResultsGrid().Rows(CInt(UrlGridRowIndex)).Selected = True
            GetResultsGrid().FirstDisplayedScrollingRowIndex = CInt(UrlGridRowIndex)
        End If
        Url_Process_FillFromGrid()
    End Sub
    ''' <summary>
    ''' Unlike the delete wrappers, this does not refill or reselect afterward.
    ''' </summary>
    Public Sub Url_Event_Process_Clear()
        Url_Process_Clear()
    End Sub

    ''' <summary>
    ''' A stored index of -1 or less means there is no position, so the grid is not scrolled. For
    ''' example, index 3 makes row 3 the first visible row.
    ''' </summary>
    Public Sub Url_Process_CurrentPositionAtTop()
        Dim hasPosition As Boolean
        hasPosition = UrlGridRowIndex > -1
        If hasPosition Then
            GetResultsGrid().FirstDisplayedScrollingRowIndex = CInt(UrlGridRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' The result starts as True. It becomes False only when the query returns at least one row and
    ''' that first row's Keyword is below 500. An empty result keeps True.
    ''' </summary>
    Public Function Url_AdminMode_Helper_IsKeywordValid() As Boolean
        Dim hasRows As Boolean
        Dim result As Boolean = True
        Dim isBelowLimit As Boolean
        ' The date string is passed as the command text for the "InsertDeleteUrl" operation. The
        ' outcome is then read from the shared Support.Database.ResultTable.
        commandText = "2000-12-31"
        Db_Data_Execute("InsertDeleteUrl", commandText)
        hasRows = Support.Database.ResultTable.Rows.Count > 0
        If hasRows Then
            ' Only row 0 is inspected. For example, a Keyword of 499 returns False and shows the
            ' message, while 500 keeps True.
            isBelowLimit = Support.Database.ResultTable.Rows(0)("Keyword") < 500L
            If isBelowLimit Then
                result = False
                MsgBox("Invalid date on DeletedUrl. Try reset password.")
            End If
        End If
        Return result
    End Function

End Class
End Namespace
