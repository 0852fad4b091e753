Imports System.IO

Namespace WindowsApplication1
    Partial Public Class frmManager
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Moves result rows to a target address type, sends checked rows to the output tab, and
        ''' writes checked grid rows through Db_Data_Execute. UrlResearch__Others_Process_Set puts
        ''' the chosen type's id in _state.TargetUrlTypeId, and both move methods read that id, so
        ''' Set has to run before them, as UrlResearch__Others_Process_Move does. The move and add
        ''' methods share the commandText field or a local string and run one Db_Data_Execute call
        ''' per row rather than one batch.
        ''' </summary>
        Public Sub UrlResearch__Others_Process_MoveAll()
            Dim i As Integer
            commandText = "Move All Files Found To " & varSelectedValueCombo
            ' The loop below walks Support.Database.ResultTable, so it processes whatever rows
            ' this call leaves in that table.
            Db_Data_Execute("Delete From Output_Stash ", commandText)
            For i = 0 To Support.Database.ResultTable.Rows.Count - 1
                ' Each row's command combines currentId, the target type id and that row's
                ' columns, so every result row gets its own statement.
                commandText = "" & currentId & "" & _state.TargetUrlTypeId & "" & _
                                 Support.Database.ResultTable.Rows(i)("RowLetter") & "" & _
                                 Support.Database.ResultTable.Rows(i)("#") & "" & _
                                 Support.Database.ResultTable.Rows(i)("") & "" & _
                                 Support.Database.ResultTable.Rows(i)("") & ""
                Db_Data_Execute("", commandText)
            Next
        End Sub

        Public Sub UrlResearch__Others_Process_MoveSelected()
            Dim i As Integer
            Dim ok As Boolean
            For i = 0 To ResultsGrid.Rows.Count - 1
                ' A grid row is treated as selected only when this cell equals True; any other
                ' value skips the row.
                ok = ResultsGrid.Rows(i).Cells("").Value = True

                If ok Then
                    commandText = "" & currentId & "" & _state.TargetUrlTypeId & "" & _
                                     ResultsGrid.Rows(i).Cells("RowLetter").Value & "" & _
                                     GetResultsGrid().Rows(i).Cells("#").Value & "" & _
                                     GetResultsGrid().Rows(i).Cells("").Value & "" & _
                                     GetResultsGrid().Rows(i).Cells("").Value & ""
                    Db_Data_Execute("", commandText)
                End If
            Next

        End Sub

        Public Sub UrlResearch__Others_Process_Set()
            ' The text of the second combo box is the type name. An existing name reuses its id,
            ' while a new name creates the type and then calls LoadUrlTypeData.
            Select Case UrlType_Helper_IsUrlTypeAvailable(UrlResearch_Interface_cmbValue1UrlResearchOthers_Get)
                Case True
                    _state.TargetUrlTypeId = UrlType_Helper_GetUrlTypeId(UrlResearch_Interface_cmbValue1UrlResearchOthers_Get)
                Case False
                    _state.TargetUrlTypeId = UrlType_Helper_CreateNewUrlType(UrlResearch_Interface_cmbValue1UrlResearchOthers_Get)
                    LoadUrlTypeData()
            End Select
        End Sub

        Public Sub UrlResearch__Others_Output_Process_Output()
            ' The output list is cleared only when the command text equals "Set Output
            ' Parameters"; otherwise checked rows are added to what it already holds.
            Select Case UrlResearch__Others_Command_Interface_CmbCommandUrlResearchOthers_Get = "Set Output Parameters"
                Case True
                    OutputInput_Data_Clear()
            End Select
            ' Each checked row contributes its RowLetter value. After the loop the output is built
            ' and the TabOutput tab is selected.
            For i As Integer = 0 To ResultsGrid.Rows.Count - 1
                If ResultsGrid.Rows(i).Cells("").Value = True Then
                    OutputInput_Data_Add(CStr(ResultsGrid.Rows(i).Cells("RowLetter").Value))
                End If
            Next
            UrlResearch_Process_Output()
            GetMainTabs().SelectTab("TabOutput")
        End Sub

        Private Sub ResetState()

        End Sub

        Public Sub UrlResearch_AddSelected_Process_Start()
            Dim varRowId As Long
            Dim i As Integer
            Dim ok1 As Boolean
            Dim Str_FileTextCommand As String

            For i = 0 To ResultsGrid.RowCount - 1
                'then based on rowid it would try to add the url to the database if the row contains url and is selected from the datagrid
                If ResultsGrid.Rows(i).Cells("").Value = True Then
                    'the varible would take the rowid and hold it for editing from the datagrid
                    Select Case True
                        ' Select Case True takes the first case that holds. For example, "#" = 0
                        ' gives -1 and "#" = 42 gives 42. Or evaluates both sides, so both
                        ' conversions run on every checked row.
                        Case CInt(ResultsGrid.Rows(i).Cells("#").Value) = 0 Or CBool(ResultsGrid.Rows(i).Cells("").Value)
                            varRowId = -1
                        Case Else
                            varRowId = CLng(ResultsGrid.Rows(i).Cells("#").Value)
                    End Select
                    ' ok1 is True when File.Exists finds no file at the path
                    ' UrlResearch_Helper_IsFound returns for the row's Url.
                    ok1 = Not File.Exists(UrlResearch_Helper_IsFound(CStr(ResultsGrid.Rows(i).Cells("Url").Value)))

                    ' When ok1 is True, two commands run for the row. Otherwise a message box
                    ' appears and a single command runs.
                    If ok1 Then
                        Str_FileTextCommand = "" & currentId & "" & _state.KeywordId & "" & _
                                              UrlCategory_Helper_GetCategoryUrlId(CStr(ResultsGrid.Rows(i).Cells("Category").Value)) & "" & _
                                              Support.TextResources.NormalizeText(CStr(ResultsGrid.Rows(i).Cells("").Value)) & "" & _
                                              CStr(varRowId) & "" & _
                                              ResultsGrid.Rows(i).Cells("").Value & ""
                        Db_Data_Execute("", Str_FileTextCommand)
                        Str_FileTextCommand = "" & ResultsGrid.Rows(i).Cells("").Value
                        Db_Data_Execute("", Str_FileTextCommand)
                    Else
                        MsgBox("The Value Row " & i & " " & ResultsGrid.Rows(i).Cells("Url").Value & " In The Row Id Is Not Numeric")
                        Str_FileTextCommand = "" & ResultsGrid.Rows(i).Cells("").Value
                        Db_Data_Execute("", Str_FileTextCommand)
                    End If
                End If
            Next

        End Sub
    End Class
End Namespace
