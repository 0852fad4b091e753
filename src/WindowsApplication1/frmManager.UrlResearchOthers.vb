' Drives the command combo box RegionSelector, which lists delete, move, output and view actions
' for rows of ResultsGrid. Clicking ApplyButton2 compares the combo's text against exact literal
' strings and runs at most one matching routine. Choosing a move command fills RegionComboBox2
' with names read from the UrlResearchType table through Db_Data_Execute and
' Support.Database.ResultTable. Delete and move both finish by calling UrlResearch_Process_Fill so
' the grid reloads. The view commands store the current row index in _state.ViewRowIndex and open
' an address with Process.Start. The command strings are added by the Initialize routine, so the
' labels there and the comparisons here must be spelled the same.
Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region "Declaration"
#End Region
    ''' <summary>
    ''' Stores the current row index in _state.ViewRowIndex before opening the address, so
    ''' UrlResearch_View_Process_ViewNext can later reuse that row.
    ''' </summary>
    Sub UrlResearch__Others_View_Event_View()

        ' When there is no current row this stops after the message, so the CurrentRow reads below
        ' never run against Nothing.
        If Not UrlResearch__Others_View_Helper_IsValid() = True Then Exit Sub

        '> Filling Current Row
        _state.ViewRowIndex = Me.ResultsGrid.CurrentRow.Index

        '> Checking If it Is URL
        If Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "View URL" Then
            '--- Views URL

            Dim sUrl As String = Me.ResultsGrid.CurrentRow.Cells("UrlResearchOthersUrl").Value

            ' "View URL" opens the cell value exactly as stored, with nothing added to it.
            UrlResearch_View_Process_Navigate(sUrl)

            Exit Sub
            '--- Finish
        End If

        '> Checking If it Is NEXT
        If Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "View NEXT" Then
            '--- Views a search for the Current Row

            Dim sUrl As String = _
              "https://www.google.com/search?q=" & Support.TextResources.ExtractKeyword(Me.ResultsGrid.CurrentRow.Cells("UrlResearchOthersUrl").Value)

            ' The query text is whatever ExtractKeyword returns for the row's URL cell, appended
            ' as-is after "q=".
            UrlResearch_View_Process_Navigate(sUrl)

            Exit Sub
            '--- Finish
        End If

    End Sub
    ''' <summary>
    ''' This reads CurrentRow with no check of its own, so a row must already be current when it is
    ''' called.
    ''' </summary>
    Sub UrlResearch_View_Process_ViewUrl()
        Dim oCell As System.Windows.Forms.DataGridViewCell = Me.ResultsGrid.CurrentRow.Cells("UrlResearchOthersUrl")
        ' The cell value is an Object and is passed straight to Process.Start, which opens it with
        ' the handler the system has for it.
        Process.Start(oCell.Value)
    End Sub
    Sub UrlResearch_View_Process_Navigate(ByVal sUrl As String)
        Process.Start(sUrl)
    End Sub
    ''' <summary>
    ''' Unlike UrlResearch_View_Process_ViewUrl, this uses the stored index, so it still opens the
    ''' earlier row after the selection has moved.
    ''' </summary>
    Sub UrlResearch_View_Process_ViewNext()
        ' Reads the row saved in _state.ViewRowIndex rather than the current row, so that index must
        ' still exist in the grid.
        Dim oCell As System.Windows.Forms.DataGridViewCell = Me.ResultsGrid.Rows(_state.ViewRowIndex).Cells("UrlResearchOthersUrl")
        Process.Start(oCell.Value)
    End Sub
    Function UrlResearch__Others_View_Helper_IsValid() As Boolean
        ' The result starts as True, and the missing-row case is the only path that sets it to
        ' False.
        UrlResearch__Others_View_Helper_IsValid = True

        '> Checking if Selected
        Dim bIsSelected As Boolean = Me.ResultsGrid.CurrentRow Is Nothing OrElse Me.ResultsGrid.CurrentRow.Index = -1
        ' True here means no usable row: either CurrentRow is Nothing or its index is -1.
        If bIsSelected = True Then
            MsgBox("Please select a row.", MsgBoxStyle.OkOnly)
            UrlResearch__Others_View_Helper_IsValid = False
            Exit Function
        End If

    End Function

    ' > Events
    Private Sub OnCommandChangedFill(sender As Object, e As System.EventArgs) Handles RegionSelector.SelectedIndexChanged

        ' Option Move : 
        ' When the user Clicks Move, Move some Urls to Another Url Types

        ' Filling Options
        If Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "Move All" Or Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "Move Selected" Then UrlResearch__Others_Process_FillOptionMove()

        Exit Sub
    End Sub
    ''' <summary>
    ''' Each branch ends with Exit Sub, so only the first matching command runs. "View NEXT" returns
    ''' here without doing anything.
    ''' </summary>
    Private Sub OnCommandSelected(sender As Object, e As System.EventArgs) Handles ApplyButton2.Click

        ' Processing ...

        ' Option Delete : 
        ' When the user Clicks Delete, Deletes some Urls
        If Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "Delete Selected" Then UrlResearch__Others_Event_Delete() : Exit Sub

        ' Option Move
        If Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "Move All" Or Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "Move Selected" Then UrlResearch__Others_Process_Move() : Exit Sub

        ' Option Output :
        ' It Outputs to a Table When the User Clicks Output
        If Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "Output" Or Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "Output Selected" Then UrlResearch__Others_Output_Process_Output() : Exit Sub

        ' Option View : 
        ' When the user Clicks View Url, Views Url. 
        If Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "View NEXT" Then Exit Sub

        If Me.UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "View URL" Then UrlResearch__Others_View_Event_View() : Exit Sub

    End Sub

#Region "Command Processing"
    ''' <summary>
    ''' Items.Add does not check for existing entries, so calling this twice lists every command
    ''' twice.
    ''' </summary>
    Sub UrlResearch__Others_Command_Process_Initialize()
        '> Option Delete
        UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Add("Delete Selected")

        '> Option Move
        UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Add("Move All")
        UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Add("Move Selected")

        '> Option Output
        UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Add("Output")
        UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Add("Output Selected")

        '> Option View
        UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Add("View NEXT")
        UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Add("View URL")
    End Sub
#End Region

#Region "Option : Move"
    ''' <summary>
    ''' Clearing first keeps the type names from piling up each time a move command is chosen again.
    ''' </summary>
    Sub UrlResearch__Others_Process_FillOptionMove()
        '> Clearing 
        UrlResearch_Interface_cmbValue1UrlResearchOthers_Clear()

        '> Query
        Dim oCommand As String = "SELECT name FROM UrlResearchType"
        ' The loop below reads Support.Database.ResultTable right after this call, so it depends
        ' on that table holding this query's rows.
        Db_Data_Execute("Data Select Command Get", oCommand)

        '> Iterating all
        If Support.Database.ResultTable.Rows.Count > 0 Then
            ' The Count guard means an empty UrlResearchType table leaves the cleared combo empty.
            For i = 0 To Support.Database.ResultTable.Rows.Count - 1


                ' ToString turns a DBNull name into an empty string, which is still added as an
                ' item.
                UrlResearch_Interface_cmbValue1UrlResearchOthers_Add(Support.Database.ResultTable.Rows(i).Item("name").ToString)

            Next
        End If
    End Sub
    Public Sub UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Add(ByVal sValue As String)
        With Me
            .RegionSelector.Items.Add(sValue)
        End With
    End Sub
    Public Sub UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Fill(ByVal sValue As String)
        With Me
            .RegionSelector.Text = sValue
        End With
    End Sub
    Public Function UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get() As String
        With Me
            ' This returns Text rather than SelectedItem, so text typed into the combo is matched
            ' by the dispatch checks as well.
            Return CStr(.RegionSelector.Text)
        End With
    End Function
    Public Sub UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Clear()
        With Me
            .RegionSelector.Items.Clear()
        End With
    End Sub
#End Region

#Region "Interface First ComboBox"
    Public Sub UrlResearch_Interface_cmbValue1UrlResearchOthers_Add(ByVal sValue As String)
        With Me
            .RegionComboBox2.Items.Add(sValue)
        End With ''> Adding value-1
    End Sub
    Public Sub UrlResearch_Interface_cmbValue1UrlResearchOthers_Fill(ByVal sValue As String)
        With Me
            .RegionComboBox2.Text = sValue
        End With ''> Filling value-1
    End Sub
    Public Function UrlResearch_Interface_cmbValue1UrlResearchOthers_Get() As String
        With Me
            Return .RegionComboBox2.Text.ToString
        End With
    End Function
    Public Sub UrlResearch_Interface_cmbValue1UrlResearchOthers_Clear()
        With Me
            .RegionComboBox2.Items.Clear()
        End With
    End Sub
#End Region

#Region "Option : Delete"
    Sub UrlResearch__Others_Event_Delete()
        ''> Deleting and Filling
        UrlResearch__Others_Process_DeleteSelected()
        ' The rows are deleted only in the database, so the grid must be refilled to drop them
        ' from view.
        UrlResearch_Process_Fill()
    End Sub
    Sub UrlResearch__Others_Process_DeleteSelected()
        ' Rows are not removed from the grid inside this loop, so the indices stay valid for every
        ' pass.
        For i = 0 To Me.ResultsGrid.Rows.Count - 1
            ' A row is only deleted when its check cell compares equal to True.
            Dim bIsValid As Boolean = Me.ResultsGrid.Rows(i).Cells("UrlResearchOthersCheck").Value = True
            If bIsValid = True Then
                '--- Deleting Row
                Dim lId As Long
                ' Convert.ToString gives an empty string for Nothing or DBNull, so TryParse fails
                ' and rows without a numeric id are skipped silently. For example, an id of "42"
                ' produces DELETE FROM UrlResearch WHERE id = 42.
                If Long.TryParse(Convert.ToString(Me.ResultsGrid.Rows(i).Cells("UrlResearchOthersId").Value), lId) Then
                    ' commandText is a shared member of the form, not a local variable, so it
                    ' keeps the last statement built here.
                    commandText = "DELETE FROM UrlResearch WHERE id = " & lId
                    Db_Data_Execute("Data Delete Command Get", commandText)
                End If

            End If
        Next
    End Sub
#End Region

#Region "Option : Move"
    ''' <summary>
    ''' UrlResearch__Others_Process_Set runs before the command text is checked, so it runs even
    ''' when neither move label matches.
    ''' </summary>
    Sub UrlResearch__Others_Process_Move()
        ''> Option Move
        UrlResearch__Others_Process_Set()

        '> Deriving
        If UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get() = "Move All" Then

            '> 1st Option - Move All
            UrlResearch__Others_Process_MoveAll()

        ElseIf UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get() = "Move Selected" Then

            '> 2nd Option - Move Selected
            UrlResearch__Others_Process_MoveSelected()

        Else
            ' Nothing ..

        End If

        '>Filling as the ComboUrlType may have changed
        Url_Others_Move_Process_FillUrlType()

        ' This reloads the grid after the URL type combo has been refilled, so it picks up any
        ' changes made by the move.
        UrlResearch_Process_Fill()
        Exit Sub
    End Sub
#End Region

End Class
End Namespace
