' Manages the form's output and input panel. Small wrapper methods read and write the status text
' box and two combo boxes, and a growable array collects output lines. The Save handler drives an
' import: it asks for confirmation, runs optional validation based on the plan type and reads
' input lines into _state. It then resolves or creates the target type id and runs the import
' pipeline before refreshing lists. The import stages run in a fixed order and stop at the first
' one that returns False; they share _state and currentId with the rest of the form.
Imports System.Net.Mail
Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Number of entries in OutputLines, which is also the next free index; OutputInput_Data_Clear
    ''' resets it together with the array.
    ''' </summary>
    Dim OutputLineCount As Long
    ''' <summary>
    ''' Holds the id returned by OutputInputImport_Helper_GetGeneralBadListId and stays zero until
    ''' OutputInputImport_Process_Initialize runs.
    ''' </summary>
    Dim BadListId As Long
    ''' <summary>
    ''' Refills GetSortCombo from the rows the database call leaves in Support.Database.ResultTable,
    ''' reading the KeywordType column when the input type is "Keyword" and the UrlType column in
    ''' the other branch; when neither branch matches, the combo keeps its old items.
    ''' </summary>
    Sub OutputInput_Process_FillValue()
        Dim TmpValue As IConvertible
        Dim TmpCounter, TmpLimit As Integer
        Dim TmpBoolean As Boolean
        TmpBoolean = (OutputInput_Interface_cmbInputType_Get() = "Keyword")
        If TmpBoolean = True Then
            'Gather valid destination keywordtype
            OutputInput_Interface_cmbKeywordUrlType_Clear()
            ' Concatenation turns currentId into a string so it can be passed as the IConvertible
            ' argument.
            TmpValue = "" & currentId & ""
            Db_Data_Execute("delete", TmpValue)
            ' The limit is the row count minus one, so an empty result gives -1 and the loop body
            ' never runs, which leaves the combo empty.
            TmpLimit = Support.Database.ResultTable.Rows.Count - 1
            For TmpCounter = 0 To TmpLimit
                OutputInput_Interface_cmbKeywordUrlType_Add(Support.Database.ResultTable.Rows(TmpCounter).Item("KeywordType"))
            Next
        Else
            'Gather valid destination urltype
            TmpBoolean = (OutputInput_Interface_cmbInputType_Get() = "")
            If TmpBoolean = True Then
                OutputInput_Interface_cmbKeywordUrlType_Clear()
                TmpValue = "" & currentId & ""
                Db_Data_Execute("delete", TmpValue)
                TmpLimit = Support.Database.ResultTable.Rows.Count - 1
                For TmpCounter = 0 To TmpLimit
                    OutputInput_Interface_cmbKeywordUrlType_Add(Support.Database.ResultTable.Rows(TmpCounter).Item("UrlType"))
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clearing the array and the count together keeps them in step, so the next add starts again
    ''' at index 0.
    ''' </summary>
    Sub OutputInput_Data_Clear()
        OutputLines = Nothing
        OutputLineCount = 0
    End Sub
    Sub OutputInput_Data_Add(ByVal sInput As String) 'Add data to collection
        ' Grows the array by one slot per call and keeps earlier entries, so OutputLineCount is both the
        ' next free index and the number of entries. After a clear, the first add creates a
        ' one-element array. After three adds, the upper bound is 2 and OutputLineCount is 3.
        ReDim Preserve OutputLines(OutputLineCount)
        OutputLines(OutputLineCount) = sInput
        OutputLineCount += 1
    End Sub
    Sub OutputInput_Interface_txtOutputInput_Fill(ByVal sValue As String)
        GetValueTextBox.Text = sValue
    End Sub
    Function OutputInput_Interface_txtOutputInput_Get() As String
        Dim output
        output = CStr(GetValueTextBox.Text)
        Return output
    End Function
    'dynamic population of cmbInput here
    Sub OutputInput_Interface_cmbInputType_Add(ByVal sValue As String)
        ItemComboBox.Items.Add(sValue)
    End Sub
    Sub OutputInput_Interface_cmbInputType_Fill(ByVal sValue As String)
        ItemComboBox.Text = sValue
    End Sub
    ''' <summary>
    ''' The text is trimmed, so the comparisons with "Keyword" ignore surrounding spaces; the type
    ''' combo getter below does not trim.
    ''' </summary>
    Function OutputInput_Interface_cmbInputType_Get() As String
        Dim output
        output = ItemComboBox.Text.Trim
        Return output
    End Function
    'clear  list entries here
    Sub OutputInput_Interface_cmbInputType_Clear()
        ItemComboBox.Items.Clear()
    End Sub
    Sub OutputInput_Interface_cmbKeywordUrlType_Add(ByVal sValue As String)
        GetSortCombo.Items.Add(sValue)
    End Sub
    Sub OutputInput_Interface_cmbKeywordUrlType_Fill(ByVal sValue As String)
        GetSortCombo.Text = sValue
    End Sub
    Function OutputInput_Interface_cmbKeywordUrlType_Get() As String
        Dim output
        output = GetSortCombo.Text
        Return output
    End Function
    Sub OutputInput_Interface_cmbKeywordUrlType_Clear()
        GetSortCombo.Items.Clear()
    End Sub
    'Input Process
    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim TmpBoolean As Boolean
        Dim TmpBoolean2 As Boolean
        Dim TmpBoolean3 As Boolean
        ' Only a No answer aborts; any other result goes on to the save.
        TmpBoolean = MsgBox("Select OK to commit, Cancel to go back.", MsgBoxStyle.YesNo) = MsgBoxResult.No
        If TmpBoolean = True Then
            Exit Sub
        End If
        ' Validation runs only for the "Deep Keywords" plan in the keyword branch, or the "Deep
        ' URLs" plan in the URL branch; a False result from the validator ends the save before any
        ' input is read.
        TmpBoolean = (OutputInput_Interface_cmbInputType_Get() = "Keyword")
        If TmpBoolean = True Then
            'Keyword
            TmpBoolean2 = sPlanType = "Deep Keywords"
            If TmpBoolean2 = True Then
                TmpBoolean3 = Not Mode_Helper_IsKeywordValid()
                If TmpBoolean3 = True Then
                    Exit Sub
                End If
            End If
        Else
            'Url
            TmpBoolean3 = (OutputInput_Interface_cmbInputType_Get() = "")
            If TmpBoolean3 = True Then
                TmpBoolean2 = sPlanType = "Deep URLs"
                If TmpBoolean2 = True Then
                    TmpBoolean = Not Url_AdminMode_Helper_IsKeywordValid()
                    If TmpBoolean = True Then
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Input is read into _state.InputItems before the type name is checked, so an exit at the
        ' empty-type check still leaves this input in state.
        OutputInputImport_Process_GetInput()
        TargetCategoryId = currentId
        ' Len is taken on untrimmed text, so a type name made only of spaces passes this check.
        TmpBoolean3 = Len(OutputInput_Interface_cmbKeywordUrlType_Get()) = 0
        If TmpBoolean3 = True Then
            MsgBox("", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        TmpBoolean3 = (OutputInput_Interface_cmbInputType_Get() = "")
        ' An unknown keyword type is created, its id is then looked up by name, and the keyword
        ' type combo is refreshed; a known type has its id read directly. In the URL branch the
        ' create call itself returns the id.
        If TmpBoolean3 = True Then
            'Keyword
            TmpBoolean2 = KeywordType_Helper_IsKeywordTypeAvailable(OutputInput_Interface_cmbKeywordUrlType_Get) = False
            If TmpBoolean2 = True Then
                KeywordType_Helper_CreateNewKeywordType(OutputInput_Interface_cmbKeywordUrlType_Get())
                _state.TargetKeywordTypeId = KeywordType_Helper_GetKeywordTypeIdFromKeywordType(OutputInput_Interface_cmbKeywordUrlType_Get())
                FillKeywordTypeCombo()
            Else
                _state.TargetKeywordTypeId = Keyword_Helper_GetKeywordTypeId(OutputInput_Interface_cmbKeywordUrlType_Get())
            End If
        Else
            'Url
            TmpBoolean3 = (OutputInput_Interface_cmbInputType_Get() = "")
            If TmpBoolean3 = True Then
                TmpBoolean2 = UrlType_Helper_IsUrlTypeAvailable(OutputInput_Interface_cmbKeywordUrlType_Get) = False
                If TmpBoolean2 = True Then
                    _state.TargetUrlTypeId = UrlType_Helper_CreateNewUrlType(OutputInput_Interface_cmbKeywordUrlType_Get())
                    LoadUrlTypeData()
                Else
                    _state.TargetUrlTypeId = UrlType_Helper_GetUrlTypeId(OutputInput_Interface_cmbKeywordUrlType_Get())
                End If
            End If
        End If
        ' This runs only after TargetKeywordTypeId or TargetUrlTypeId has been set above, so the
        ' import sees the chosen type.
        OutputInputImport_Process_Start()
        ' Overwrites the status box before the lists are refilled.
        OutputInput_Interface_txtOutputInput_Fill("Keyword Process.")
        TmpBoolean3 = (OutputInput_Interface_cmbInputType_Get() = "")
        If TmpBoolean3 = True Then
            Keyword_Process_Fill()
        Else
            TmpBoolean3 = (OutputInput_Interface_cmbInputType_Get() = "")
            If TmpBoolean3 = True Then
                Url_Process_Fill()
            End If
        End If
    End Sub
    Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        ' Copies the whole status text box to the Windows clipboard.
        Clipboard.SetText(OutputInput_Interface_txtOutputInput_Get())
    End Sub
    Private Sub OnResetClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        ' Reset only replaces the status text and does not touch input, combos or state.
        OutputInput_Interface_txtOutputInput_Fill("Validated.")
    End Sub
    Sub OutputInputImport_Process_Initialize()
        BadListId = OutputInputImport_Helper_GetGeneralBadListId()
    End Sub
    ''' <summary>
    ''' Each stage returns a Boolean, and the first False stops the chain, so Write only sees
    ''' _state.UniqueNewItems after the root URL, new and unique stages have all succeeded.
    ''' </summary>
    Sub OutputInputImport_Process_Start()
        Dim TmpBoolean As Boolean
        TmpBoolean = OutputInputImport_Process_GetRootUrlList() = False
        If TmpBoolean = True Then
            Exit Sub
        End If
        TmpBoolean = OutputInputImport_Process_GetNew() = False
        If TmpBoolean = True Then
            Exit Sub
        End If
        TmpBoolean = OutputInputImport_Process_GetUnique() = False
        If TmpBoolean = True Then
            Exit Sub
        End If
        OutputInputImport_Process_Write(_state.UniqueNewItems)
    End Sub
    ''' <summary>
    ''' Same fill pattern as the keyword and URL type fill, but it lists the ReportName column.
    ''' </summary>
    Sub OutputInputImport_Process_PopulateOption()
        Dim TmpScript As IConvertible
        Dim TmpCounter, TmpLimt As Integer
        OutputInput_Interface_cmbKeywordUrlType_Clear()
        TmpScript = "" & currentId & ""
        Db_Data_Execute("delete", TmpScript)
        TmpLimt = Support.Database.ResultTable.Rows.Count - 1
        For TmpCounter = 0 To TmpLimt
            OutputInput_Interface_cmbKeywordUrlType_Add(Support.Database.ResultTable.Rows(TmpCounter).Item("ReportName"))
        Next
    End Sub
    ''' <summary>
    ''' The whole text is trimmed and then split on vbNewLine with None, so blank lines in the
    ''' middle are kept; for example, "a", a blank line and "b" give three items with an empty
    ''' middle one. Spaces are trimmed only from the first and last item.
    ''' </summary>
    Sub OutputInputImport_Process_GetInput()
        Array_Clear(_state.InputItems)
        _state.InputItems = Keyword_Interface_txtUrl_Get.Trim.Split(New String() {vbNewLine}, StringSplitOptions.None)
    End Sub
    ''' <summary>
    ''' Collects the Url cell of each grid row whose chkFetchResults box is ticked and whose
    ''' Keywords cell is not blank.
    ''' </summary>
    Sub OutputInputImport_Process_GetInputFromResearch()
        Dim tmpCounter As Integer
        Dim tmpLimit As Integer
        Dim tmpCondition As Boolean
        Dim tmpCondition2 As Boolean
        Array_Clear(_state.InputItems)
        tmpLimit = ResultsGrid.Rows.Count - 1
        For tmpCounter = 0 To tmpLimit
            tmpCondition = (ResultsGrid.Rows(tmpCounter).Cells("chkFetchResults").Value = True)
            If tmpCondition = True Then
                ' Convert.ToString turns a null cell into an empty string, so such rows are
                ' skipped instead of raising an error.
                tmpCondition2 = Convert.ToString(ResultsGrid.Rows(tmpCounter).Cells("Keywords").Value).Trim.Length > 0
                If tmpCondition2 = True Then
                    Array_Add(_state.InputItems, (ResultsGrid.Rows(tmpCounter).Cells("Url").Value))
                End If
            End If
        Next
    End Sub

End Class
End Namespace
