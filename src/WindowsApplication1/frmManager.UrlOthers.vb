' Runs the command combo on the url-others panel. PreviewSelector is filled with fixed command
' strings. When the delete button is clicked, RouteOrderCommand reads the combo text and
' dispatches by exact string match to the select, output, view, order, move or delete-duplicate
' routines. Changing the selection first prepares the second list combo for the commands that need
' a value. Row selection lives in the results grid's "_Select" check column, which the validity
' check, the select routine and the output routine all read or set. Most commands finish by
' refilling the grid through Url_Process_Fill.
Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True as soon as any grid row has its "_Select" cell checked. If no row is checked,
    ''' or the grid is empty, it shows a prompt and returns the False set on entry.
    ''' </summary>
    Public Function Url__ReduceToRootUrl_IsValid() As Boolean
        Url__ReduceToRootUrl_IsValid = False
        For i As Integer = 0 To GetResultsGrid().Rows.Count - 1
            If GetResultsGrid().Rows.Item(i).Cells.Item("DgvDataCol" & "_Select").Value = True Then
                Url__ReduceToRootUrl_IsValid = True
                Exit Function
            End If
        Next
        MsgBox("Please select at least one url.")
    End Function

    ''' <summary>
    ''' Only the move and order-to-select commands need the value combo prepared before the click;
    ''' other selections leave it as it was.
    ''' </summary>
    Private Sub OnOrderCommandChanged(sender As System.Object, e As System.EventArgs) Handles PreviewSelector.SelectedIndexChanged
        If Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Move: Url type" Then
            Url_Others_Move_Process_FillUrlType()
        ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Output: Order >> Select" Then
            Url_Others_Select_Process_FillOpt()
        End If
    End Sub

    ''' <summary>
    ''' Matching is on the combo's Text, so these strings must equal the ones added in
    ''' Url_Others_Order_Process_Initialize. Text typed into the combo that matches no branch does
    ''' nothing.
    ''' </summary>
    Private Sub RouteOrderCommand(sender As System.Object, e As System.EventArgs) Handles DeleteButton.Click
        If Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Please select..." Then
            MsgBox("Please select a command.")
        ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Output: Order >> Select" Then
            Url_Others_Select_Event_Process_Select()
        ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Select: Simple order" Or Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Select: Proper order" Then
            Url_Others_Output_Event_Output()
        ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Output: Order >> View" Or Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Output: View" Then
            Url_Others_View_Event_View()
        ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Select: Proper order withduplication" Or Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Output: Order >> Order" Or Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Order: By url" Or Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Order: By category" Or Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Order: Ascending" Or Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Order: Descending" Then
            Url_Others_Order_Event_Order()
        ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Move: Url type" Then
            Url_Others_Move_Event_Move()
        ElseIf Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Delete duplicates" Then
            RunDeleteDuplicateAndFill()
        End If
    End Sub

    Public Sub Url_Others_Order_Event_Order()
        ' IsUrlOrderOn is True only while this fill runs.
        IsUrlOrderOn = True
        Url_Process_Fill()
        IsUrlOrderOn = False
    End Sub

    ''' <summary>
    ''' The add order here is the combo's display order. The first item is the placeholder that
    ''' RouteOrderCommand answers with a prompt instead of a command.
    ''' </summary>
    Public Sub Url_Others_Order_Process_Initialize()
        With Me
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Please select...")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Select: Simple order")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Select: Proper order")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Select: Proper order withduplication")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Output: Order >> Order")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Output: Order >> View")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Output: Order >> Select")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Move: Url type")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Order: By url")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Order: By category")
            Url_Others_Order_Interface_CmbCommandUrlOthers_Add("Delete duplicates")
        End With
    End Sub

    Public Sub Url_Others_Order_Interface_CmbCommandUrlOthers_Add(sValue As String)
        PreviewSelector.Items.Add(sValue)
    End Sub
    Public Sub Url_Others_Order_Interface_CmbCommandUrlOthers_Fill(sValue As String)
        PreviewSelector.Text = sValue
    End Sub
    Public Function Url_Others_Order_Interface_CmbCommandUrlOthers_Get() As String
        Return PreviewSelector.Text
    End Function
    Public Sub Url_Others_Order_Interface_CmbCommandUrlOthers_Clear()
        PreviewSelector.Items.Clear()
    End Sub

    Public Sub Url_Others_Interface_cmbValue1UrlList_Add(sValue As String)
        GetListCombo().Items.Add(sValue)
    End Sub
    Public Sub Url_Others_Interface_cmbValue1UrlList_Fill(sValue As String)
        GetListCombo().Text = sValue
    End Sub
    Public Function Url_Others_Interface_cmbValue1UrlList_Get() As String
        Return GetListCombo().Text
    End Function
    Public Sub Url_Others_Interface_cmbValue1UrlList_Clear()
        GetListCombo().Items.Clear()
    End Sub

    ''' <summary>
    ''' Deletion runs before the refill so the grid shows the data after duplicates are removed.
    ''' </summary>
    Private Sub RunDeleteDuplicateAndFill()
        Url_Others_DeleteDuplicate_Process_DeleteDuplicate()
        Url_Process_Fill()
    End Sub

    Public Sub Url_Others_DeleteDuplicate_Process_DeleteDuplicate()
        ' The url type id is appended after the statement's closing semicolon, and the whole
        ' string is passed to Db_Data_Execute under the "DrpDropTable" key.
        Dim _query As String = "GROUP BY url_url.url_id) a ON url_url.url_id = a.url_id WHERE a.urlc_cat>1 ORDER BY a.urlc_cat ,a.url_url DESC;" & Me._state.UrlTypeId
        Db_Data_Execute("DrpDropTable", _query)
    End Sub

    Public Sub Url_Others_Select_Event_Process_Select()
        Url_Others_Select_Select_Process_Select()
    End Sub

    Public Sub Url_Others_Select_Process_Initialize()

    End Sub

    ''' <summary>
    ''' The items are cleared before the text is set. The default text shows while the list holds 1
    ''' to 19, then 20 to 45 in fives, then 50 to 100 in tens, for 31 items.
    ''' </summary>
    Public Sub Url_Others_Select_Process_FillOpt()
        Url_Others_Interface_cmbValue1UrlList_Clear()
        Url_Others_Interface_cmbValue1UrlList_Fill("Only website+quantity")

        For i As Integer = 1 To 19
            Url_Others_Interface_cmbValue1UrlList_Add(CStr(i))
        Next

        For iQty As Integer = 20 To 49 Step 5
            Url_Others_Interface_cmbValue1UrlList_Add(CStr(iQty))
        Next

        For iQty As Integer = 50 To 100 Step 10
            Url_Others_Interface_cmbValue1UrlList_Add(CStr(iQty))
        Next
    End Sub

    ''' <summary>
    ''' Checks the first N unchecked rows in grid order, where N is the number in the value combo.
    ''' Rows that are already checked are skipped and not counted. Example: with N=3 and rows 0 and
    ''' 2 checked, rows 1, 3 and 4 become checked. The loop keeps counting past N but changes
    ''' nothing more.
    ''' </summary>
    Public Sub Url_Others_Select_Select_Process_Select()
        Dim x As Long = 0
        For i As Integer = 0 To GetResultsGrid().Rows.Count - 1
            If GetResultsGrid().Rows.Item(i).Cells.Item("DgvDataCol" & "_Select").Value = False Then
                x = x + 1
                ' Val reads the default "Only website+quantity" text that FillOpt puts in the combo
                ' as 0, so no row is checked until a number is picked.
                If x <= Val(Url_Others_Interface_cmbValue1UrlList_Get()) Then
                    GetResultsGrid().Rows(i).Cells("DgvDataCol" & "_Select").Value = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects the checked urls first, then hands OutputLines to the output fill and shows the
    ''' output tab.
    ''' </summary>
    Public Sub Url_Others_Output_Event_Output()
        Url_Others_Output_Process_Output()
        OutputInput_Process_Fill(OutputLines)
        GetMainTabs().SelectTab("TabOutput")
    End Sub

    Public Sub Url_Others_Output_Process_Fill()
    End Sub

    Public Sub Url_Others_Output_Process_Output()
        ' Output is cleared only when either this combo or the url-list combo reads the simple
        ' order. Otherwise the urls are appended to what is already there.
        If Url_Others_Order_Interface_CmbCommandUrlOthers_Get() = "Select: Simple order" Or Url_List_Interface_CmbCommandUrlList_Get() = "Select: Simple order" Then
            OutputInput_Data_Clear()
        End If
        ' Rows are added in grid order, so the output follows whatever order the grid currently
        ' shows.
        For i As Integer = 0 To GetResultsGrid().Rows.Count - 1
            If GetResultsGrid().Rows.Item(i).Cells.Item("DgvDataCol" & "_Select").Value = True Then
                OutputInput_Data_Add(GetResultsGrid().Rows(i).Cells("DgvDataCol" & "_url_url").Value)
            End If
        Next

        GetMainTabs().SelectTab("TabOutput")
    End Sub

    Public Sub Url_Others_Move_Event_Move()
        ' Set has to run first because it stores the target type id in _state.TargetUrlTypeId before the
        ' move.
        Url_Others_Move_Process_Set()
        Url_Others_Move_Process_Move()
        ' The url grid and the category view are both refilled, since a move changes the data each
        ' of them shows.
        Url_Process_Fill()
        Category_Process_Fill()
    End Sub

    Public Sub Url_Others_Move_Process_Set()
        ' Takes the url type named in the value combo and creates it when it is missing.
        ' LoadUrlTypeData runs only in that creation branch. Both branches leave the chosen type's
        ' id in _state.TargetUrlTypeId.
        If Not UrlType_Helper_IsUrlTypeAvailable(Url_Others_Interface_cmbValue1UrlList_Get) Then
            Me._state.TargetUrlTypeId = UrlType_Helper_CreateNewUrlType(Url_Others_Interface_cmbValue1UrlList_Get)
            LoadUrlTypeData()
        Else
            Me._state.TargetUrlTypeId = UrlType_Helper_GetUrlTypeId(Url_Others_Interface_cmbValue1UrlList_Get)
        End If
    End Sub
End Class
End Namespace
