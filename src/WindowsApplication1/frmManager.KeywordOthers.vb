Option Explicit On
Imports System.Xml
Imports System.Xml.XPath
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

#Region " Class Variables "

    ''' <summary>
    ''' Lines handed to OutputInput_Process_Fill by Keyword_Others_Output_Event_Output.
    ''' </summary>
    Private OutputLines As String()

#End Region

#Region " Keyword Others Process "

    ''' <summary>
    ''' The Do While True loop with Exit Do runs its body once. Six commands are added in this
    ''' order, and each text is built by AssemblyResolver.ComposeText from its numeric arguments.
    ''' </summary>
    Public Sub Keyword_Others_Process_Initialize()
        Do While True
            Keyword_Others_Interface_CmbOthersCommand_Add(AssemblyResolver.ComposeText(3, 5L, 1261713300))
            Keyword_Others_Interface_CmbOthersCommand_Add(AssemblyResolver.ComposeText(2, 8L, 1261703471))
            Keyword_Others_Interface_CmbOthersCommand_Add(AssemblyResolver.ComposeText(2, 7L, 1261703427))
            Keyword_Others_Interface_CmbOthersCommand_Add(AssemblyResolver.ComposeText(6, 8L, 1261703444))
            Keyword_Others_Interface_CmbOthersCommand_Add(AssemblyResolver.ComposeText(3, 3L, 1261703520))
            Keyword_Others_Interface_CmbOthersCommand_Add(AssemblyResolver.ComposeText(0, 13L, 1261703537))
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Sets the note label from the report command text. The GoTo chain works like If/ElseIf: the
    ''' first matching test wins and jumps to LabelNote_01, which leaves the loop.
    ''' </summary>
    Public Sub Keyword_Others_Process_FillNote()
        Do While True
            ' Two command texts lead to the first note. Or evaluates both comparisons, and each
            ' comparison reads the combo again.
            Dim boolDeletePostURL As Boolean = (Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(4, 1L, 1261713299) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(5, 1L, 1261703464))
            If boolDeletePostURL = True Then
                GoTo Keyword_Others_Process_LabelNoteKEyword_DeletePostURL
            Else
                GoTo Keyword_Others_Process_LabelNote_00
            End If
Keyword_Others_Process_LabelNoteKEyword_DeletePostURL:
            Keyword_OthersInterface_lblNoteKeywordOthers_Fill(AssemblyResolver.ComposeText(1, 6L, 1261713220))
            GoTo Keyword_Others_Process_LabelNote_01
Keyword_Others_Process_LabelNote_00:
            Dim boolRegisterUrl As Boolean = (Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(0, 8L, 1261703425) Or Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(6, 9L, 1261703444))
            If boolRegisterUrl = True Then
                GoTo Keyword_Others_Process_LabelNoteKEyword_RegisterUrl
            Else
                GoTo Keyword_Others_Process_LabelNote_02
            End If
Keyword_Others_Process_LabelNoteKEyword_RegisterUrl:
            Keyword_OthersInterface_lblNoteKeywordOthers_Fill(AssemblyResolver.ComposeText(7, 5L, 1261713218))
            GoTo Keyword_Others_Process_LabelNote_01
Keyword_Others_Process_LabelNote_02:
            Dim boolUpgradeKeyword As Boolean = (Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(0, 8L, 1261703523))
            If boolUpgradeKeyword = True Then
                GoTo Keyword_Others_Process_LabelNoteKEyword_UnActiveKeyword
            Else
                GoTo Keyword_Others_Process_LabelNote_04
            End If
Keyword_Others_Process_LabelNoteKEyword_UnActiveKeyword:
            Keyword_OthersInterface_lblNoteKeywordOthers_Fill(AssemblyResolver.ComposeText(8, 4L, 1261707043))
            GoTo Keyword_Others_Process_LabelNote_01
Keyword_Others_Process_LabelNote_04:
            ' When none of the four tests match, the label keeps its previous text.
            Dim boolUpgradeKeywordInactive As Boolean = (Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(5, 15L, 1261703540))
            If boolUpgradeKeywordInactive = True Then
                GoTo Keyword_Others_Process_LabelNoteKEyword_unActiveLastKeywordAPI
            Else
                GoTo Keyword_Others_Process_LabelNote_01
            End If
Keyword_Others_Process_LabelNoteKEyword_unActiveLastKeywordAPI:
            ' This branch passes the same ComposeText arguments as the first branch, so it shows
            ' the same note.
            Keyword_OthersInterface_lblNoteKeywordOthers_Fill(AssemblyResolver.ComposeText(1, 6L, 1261713220))
Keyword_Others_Process_LabelNote_01:
            Exit Do
        Loop
    End Sub
#End Region

#Region " Keyword Others Interface "

    Public Sub Keyword_Others_Interface_CmbOthersCommand_Add(ByVal sValue As String)
        ' Same single-pass loop as above; exactly one item is added per call.
        Do While 2 = 2
            Me.CategoryComboBox3.Items.Add(sValue)
            Exit Do
        Loop
    End Sub

    Public Sub Keyword_Others_Interface_CmbOthersCommand_Fill(ByVal sValue As String)
        Me.CategoryComboBox3.Text = sValue
    End Sub

#End Region

#Region " frmABC "

    Public Function Keyword_Report_Interface_CmbReportCommand_Get() As String
        ' The report command is read from TypeComboBox. FillNote, Select and Output all branch on
        ' it.
        Return CStr(Me.TypeComboBox.Text)
    End Function

    Public Sub Keyword_Others_Interface_CmbOthersCommand_Clear()
        Me.CategoryComboBox3.Items.Clear()
    End Sub

    Public Sub Keyword_Others_Interface_cmbValue1KeywordMain_Add(ByVal sValue As String)
        Me.KeywordComboBox.Items.Add(sValue)
    End Sub

    Public Sub Keyword_Others_Interface_cmbValue1KeywordMain_Fill(ByVal sValue As String)
        Me.KeywordComboBox.Text = sValue
    End Sub

    Public Function Keyword_Others_Interface_cmbValue1KeywordMain_Get() As String
        ' TryCast of Text, which is already a String, returns it unchanged.
        Return TryCast(Me.KeywordComboBox.Text, String)
    End Function

    Public Sub Keyword_Others_Interface_cmbValue1KeywordMain_Clear()
        Me.KeywordComboBox.Items.Clear()
    End Sub

    Public Sub Keyword_OthersInterface_lblNoteKeywordOthers_Fill(ByVal sValue As String)
        Me.GetNoteLabel2().Text = sValue
    End Sub

#End Region

#Region " Wiki TEXT "

    ''' <summary>
    ''' Duplicates are removed before Url_Process_Fill so that the refilled view reflects the
    ''' cleanup.
    ''' </summary>
    Private Sub RefreshKeywordData()

        Keyword_Others_DeleteDuplicate_Process_DeleteDuplicate()
        Url_Process_Fill()

    End Sub

#End Region

#Region " GET GOOGLE SUGGESt "

    Public Sub Keyword_Others_DeleteDuplicate_Process_DeleteDuplicate()
        Dim tmpDeleteDuplicate As Object
        Do While True
            ' The only variable part of the statement is _state.KeywordTypeId, appended at the
            ' end, so the result depends on which keyword type is current.
            tmpDeleteDuplicate = AssemblyResolver.ComposeText(5, 5L, 1261707016) & CStr(_state.KeywordTypeId)

            Db_Data_Execute(AssemblyResolver.ComposeText(1, 6L, 1261713281), TryCast(tmpDeleteDuplicate, String))

            Exit Do
        Loop

    End Sub


    ''' <summary>
    ''' Fetches first, then reloads the grid so that new rows show.
    ''' </summary>
    Public Sub Keyword_GetGoogleSuggest_Process_Start()
        Keyword_GetGoogleSuggest_Process_GetGoogleSuggest()
        Keyword_Process_Fill()

    End Sub

    Public Sub Keyword_GetGoogleSuggest_Process_GetGoogleSuggest()
        Dim xmlResult_Google_Suggest As Object
        Dim nodeList As XPathNodeIterator
        Dim node As XPathItem
        Dim xmlDoc As IXPathNavigable
        Do While True
            ' The source location is a composed prefix followed by the keyword type combo text.
            ' XmlReader.Create given a string treats it as a URI.
            xmlResult_Google_Suggest = AssemblyResolver.ComposeText(1, 9L, 1261707145) & KeywordType_Interface_cmbKeywordType_Get()
            Using reader As XmlReader = XmlReader.Create(CStr(xmlResult_Google_Suggest))
                ' XPathDocument reads the whole document into memory, so the reader can be
                ' disposed before navigation starts. A load or parse error is not caught here and
                ' reaches the caller.
                xmlDoc = New XPathDocument(reader)
            End Using
            node = xmlDoc.CreateNavigator()
            nodeList = CType(node, XPathNavigator).Select(AssemblyResolver.ComposeText(0, 3L, 1261707202))
            ' Each node matched by the composed XPath expression gives one statement with the
            ' current plan, the keyword type id and one attribute of the node, its quotes doubled.
            ' When nothing matches, nothing is written.
            Do While nodeList.MoveNext()
                commandText = AssemblyResolver.ComposeText(3, 4L, 1261706795) & CStr(currentId) & AssemblyResolver.ComposeText(7, 4L, 1261710341) & CStr(_state.KeywordTypeId) & AssemblyResolver.ComposeText(5, 4L, 1261709415) & Replace(nodeList.Current.GetAttribute(AssemblyResolver.ComposeText(5, 15L, 1261706871), AssemblyResolver.ComposeText(8, 11L, 1261713076)), "'", "''") & AssemblyResolver.ComposeText(7, 9L, 1261707609)
                Db_Data_Execute(AssemblyResolver.ComposeText(3, 9L, 1261713329), commandText)
            Loop
            Exit Do
        Loop
    End Sub

#End Region

#Region " Keyword Others Select "

    Public Sub Keyword_Others_Select_Event_Select()
        Keyword_Others_Process_Select()
    End Sub

    ''' <summary>
    ''' Fills the count choices 1 to 19 by ones, 20 to 45 by fives (the next step, 50, passes the
    ''' bound 49) and 50 to 100 by tens, 31 entries in all.
    ''' </summary>
    Public Sub Keyword_Others_Select_Process_FillOpt()
        Dim CountKeywordLv3_Value As Integer
        Dim CountKeywordLv4 As Integer

        Do While True
            Keyword_Report_Interface_cmbValue1KeywordMain_Clear()

            CountKeywordLv3_Value = 1
            Do While CountKeywordLv3_Value <= 19
                Keyword_Report_Interface_cmbValue1KeywordMain_Add(CStr(CountKeywordLv3_Value))
                CountKeywordLv3_Value += 1
            Loop

            CountKeywordLv3_Value = 20
            Do While CountKeywordLv3_Value <= 49
                Keyword_Report_Interface_cmbValue1KeywordMain_Add(CStr(CountKeywordLv3_Value))
                CountKeywordLv3_Value = CountKeywordLv3_Value + 5
            Loop

            CountKeywordLv4 = 50
            Do While CountKeywordLv4 <= 100
                Keyword_Report_Interface_cmbValue1KeywordMain_Add(CStr(CountKeywordLv4))
                CountKeywordLv4 = CountKeywordLv4 + 10
            Loop

            Exit Do
        Loop
    End Sub

    Public Sub Keyword_Others_Process_Select()
        Dim Value As Long
        Dim strValue As String
        Dim intValueDupLv5LoopInc As Integer

        Do While True
            Value = 0
            ' Stops at Count - 2, so the last grid row is never marked.
            For intValueDupLv5LoopInc = 0 To GetGridView().Rows.Count - 2

                ' Only rows whose flag cell is False are counted. Rows already flagged are skipped
                ' and do not use up the quota.
                If GetGridView().Rows(intValueDupLv5LoopInc).Cells(AssemblyResolver.ComposeText(6, 12L, 1261705089)).Value = False Then
                    Value += 1
                    ' Marks the first N unflagged rows, where N is the combo value; with N = 3 and
                    ' row 1 already flagged, rows 0, 2 and 3 are marked. Value keeps counting past
                    ' N, but no further rows change. Non-numeric combo text makes CDbl throw.
                    If Value <= CDbl(Keyword_Others_Interface_cmbValue1KeywordMain_Get()) Then
                        GetGridView().Rows(intValueDupLv5LoopInc).Cells(AssemblyResolver.ComposeText(4, 0L, 1261705091)).Value = True

                        strValue = AssemblyResolver.ComposeText(4, 12L, 1261706879) & Replace(Convert.ToString(GetGridView().Rows(intValueDupLv5LoopInc).Cells(AssemblyResolver.ComposeText(4, 7L, 1261710404)).Value), "'", "''")
                        ' One report command adds a fixed suffix to the statement; every other
                        ' command sends it without the suffix.
                        If Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(8, 6L, 1261703461) Then
                            strValue = strValue & AssemblyResolver.ComposeText(0, 10L, 1261706942)
                        End If

                        Db_Data_Execute(AssemblyResolver.ComposeText(1, 2L, 1261713336), strValue)
                    End If
                End If
            Next

            Exit Do
        Loop
    End Sub

#End Region

#Region " Keyword Others Output "

    ''' <summary>
    ''' Gathers the lines, fills the output view from OutputLines, then switches to the tab named by
    ''' the composed text.
    ''' </summary>
    Public Sub Keyword_Others_Output_Event_Output()
        Keyword_Others_Output_Process_Output()
        OutputInput_Process_Fill(OutputLines)
        GetMainTabs().SelectTab(AssemblyResolver.ComposeText(8, 3L, 1261713944))

    End Sub

    Public Sub Keyword_Others_Output_Process_FillOpt()
    End Sub

    Public Sub Keyword_Others_Output_Process_Output()
        Dim Output_RowCount_Keyword As Integer

        Do While True
            Dim valueAllKeywordOthers As Boolean = (Keyword_Report_Interface_CmbReportCommand_Get() = AssemblyResolver.ComposeText(8, 9L, 1261703450))
            ' Earlier output is cleared only for one report command. For any other command, new
            ' lines are appended to what is already there.
            If valueAllKeywordOthers = True Then
                OutputInput_Data_Clear()
            End If

            ' Skips the last row, like the select loop. Each row whose flag cell is True adds the
            ' text of one column as one line.
            For Output_RowCount_Keyword = 0 To GetGridView().Rows.Count - 2
                If GetGridView().Rows(Output_RowCount_Keyword).Cells(AssemblyResolver.ComposeText(3, 14L, 1261705092)).Value = True Then
                    OutputInput_Data_Add(CStr(GetGridView().Rows(Output_RowCount_Keyword).Cells(AssemblyResolver.ComposeText(1, 7L, 1261705098)).Value))
                End If
            Next
            Exit Do
        Loop
    End Sub

    Public Sub Keyword_Others_Output_Process_OutputSelected()
        OutputInput_Data_Clear()
        ' Uses the rows highlighted in the grid, not the check column, and clears earlier output
        ' first.
        For Each dvRow As DataGridViewRow In GetGridView().SelectedRows
            OutputInput_Data_Add(CStr(dvRow.Cells(AssemblyResolver.ComposeText(7, 8L, 1261705100)).Value))
        Next
    End Sub

    Private Sub CheckAllKeywordsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ActiveCheckBox.CheckedChanged
        ' Every change of the check box writes the flag for all rows except the last, then reloads
        ' the grid. Indeterminate counts as checked.
        Keyword_All_Process_SelectAll(KeywordAll_Interface_chkAllKeyword_Get())
        Keyword_Process_Fill()
    End Sub

#End Region

End Class
End Namespace
