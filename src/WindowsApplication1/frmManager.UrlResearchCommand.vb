' The selection in one command combo box decides what this part of the form does, both while the
' user is choosing and when the user runs the command. When the selection changes, RunCommandClick
' clears the process area, sets EnableOption to False, prepares the chosen command, and then
' refreshes four note labels through GetUrls_Research_Process_FillNote. When the run button is
' clicked, DispatchCommandClick reads the same combo text and calls the matching event routine or
' starts browser navigation. UrlResearch_Command_Process_Initialize must fill the combo with its
' twelve entries before a selection can match any branch. The other members are small wrappers
' that add items to, set the text of, read or clear the four combo boxes.
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every SelectedIndexChanged of FilterCombo2. At most one preparation branch runs, and
    ''' the note refresh at the end always runs.
    ''' </summary>
    Private Sub RunCommandClick(ByVal v1 As Object, ByVal e1 As System.EventArgs) Handles FilterCombo2.SelectedIndexChanged

        ' This runs before any branch, so each preparation step starts from the cleared state no
        ' matter which command was chosen before.
        UrlResearch_Process_Clear()
        ' EnableOption is set with False on every selection change, whichever branch follows. No
        ' branch in this handler sets it back.
        AssemblyResolver.SetVisibilityAndCursor(EnableOption, False, ChrW(627), ChrW(540))

        ' A zero result from Common.CompareStrings means the strings match. The combo text is read
        ' again for every comparison. Or in VB does not short-circuit, so every comparison in a
        ' condition is evaluated even after an earlier one matches.
        If Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(4, 14L, 1261703008), False, 128, 228) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(1, 1L, 1261702981), False, 849, 821) = 0 Then
            UrlResearch_GetSearchEngineResults_Event_HandleCategorySelect()
        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(4, 15L, 1261703083), False, 30, 122) = 0 Then
            UrlResearch_Move_Process_Fill()
        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(4, 11L, 1261699488), False, 312, 348) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(8, 1L, 1261699506), False, 948, 976) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(3, 0L, 1261699474), False, 701, 729) = 0 Or UrlResearch_Command_Interface_CmbCommandUrlResearch_Get() = AssemblyResolver.ComposeText(7, 2L, 1261699578) Then
            ' The last test in this condition uses the plain = operator instead of
            ' Common.CompareStrings, so it does not receive the extra arguments that the other
            ' comparisons pass.
            UrlResearch_Scrape_Process_FillOpt()
        End If

        ' This is called even when no branch above matched. In that case it may also match nothing
        ' and leave the labels as they were.
        GetUrls_Research_Process_FillNote()

    End Sub

    ''' <summary>
    ''' Runs the action for the command currently in the combo. If the text matches no branch, the
    ''' click does nothing.
    ''' </summary>
    Private Sub DispatchCommandClick(ByVal v1 As Object, ByVal e1 As System.EventArgs) Handles RunButton.Click

        ' The branches are tested top to bottom and the first match wins. A text that satisfies
        ' two conditions only ever reaches the earlier one.
        If Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(6, 5L, 1261713082), False, 520, 620) = 0 Then

            ' This branch only shows an OK-only message box and runs no action. The dialog's
            ' result is discarded.
            My.MyComputer.ShowMessageBox(Of Object, Object)(AssemblyResolver.ComposeText(1, 14L, 1261709427), MsgBoxStyle.OkOnly, Nothing, ChrW(284), 383)

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(1, 5L, 1261703013), False, 165, 193) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(2, 2L, 1261702982), False, 140, 232) = 0 Then

            ' Two different composed texts both lead to fetching search-engine results.
            UrlResearch_GetSearchEngineResults_Event_GetSearchEngineResults()

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(5, 6L, 1261699489), False, 520, 620) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(7, 11L, 1261699517), False, 803, 839) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(6, 7L, 1261699479), False, 62, 90) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(7, 1L, 1261699578), False, 157, 249) = 0 Then

            ' Four composed texts share the scrape action. Each one is compared with its own
            ' argument pair.
            UrlResearch_Scrape_Event_Scrape()

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(1, 12L, 1261703099), False, 546, 582) = 0 Then

            ' ResearchCommand is assigned before navigation starts, so it is already set when the
            ' browser begins loading.
            _state.ResearchCommand = AssemblyResolver.ComposeText(4, 12L, 1261703062)
            ' This branch starts navigation and returns at once. Nothing in this handler waits for
            ' the page to load.
            Common.NavigateTo(GetBrowser(), AssemblyResolver.ComposeText(7, 0L, 1261703070), 146, 217)

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(1, 6L, 1261703086), False, 623, 523) = 0 Then

            ' The move action runs here. During selection, RunCommandClick already prepared the
            ' move process with UrlResearch_Move_Process_Fill.
            UrlResearch_Move_Event_Move()

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(2, 11L, 1261703952), False, 863, 827) = 0 Then

            ' Delete runs without any confirmation prompt in this handler.
            UrlResearch__Others_Event_Delete()

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(1, 12L, 1261703443), False, 159, 251) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(4, 14L, 1261703429), False, 550, 578) = 0 Then

            ' Two composed texts both lead to the output routine.
            UrlResearch__Others_Output_Process_Output()

        ElseIf UrlResearch_Command_Interface_CmbCommandUrlResearch_Get() = AssemblyResolver.ComposeText(3, 11L, 1261700141) Then

        ElseIf UrlResearch_Command_Interface_CmbCommandUrlResearch_Get() = AssemblyResolver.ComposeText(4, 10L, 1261700578) Then

            ' This test uses the plain = operator, like the empty branch just above it, and runs
            ' only when every earlier condition failed.
            UrlResearch__Others_View_Event_View()

        End If

    End Sub

    ''' <summary>
    ''' Appends twelve entries in a fixed order. Nothing here checks for existing items, so call
    ''' UrlResearch_Command_Interface_CmbCommandUrlResearch_Clear first before repopulating the
    ''' list.
    ''' </summary>
    Public Sub UrlResearch_Command_Process_Initialize()

        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(1, 10L, 1261703013))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(5, 15L, 1261702977))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(7, 8L, 1261699517))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(4, 5L, 1261699488))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(2, 13L, 1261699583))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(2, 12L, 1261699475))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(1, 0L, 1261703099))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(8, 13L, 1261703113))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(8, 10L, 1261703962))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(4, 1L, 1261703446))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(3, 10L, 1261703426))
        UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(AssemblyResolver.ComposeText(1, 11L, 1261703086))

    End Sub

    ''' <summary>
    ''' Sets all four note labels as one group for the current command, across six branches. If no
    ''' branch matches, the labels keep whatever text they had before, because there is no Else.
    ''' </summary>
    Public Sub GetUrls_Research_Process_FillNote()

        If Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(6, 6L, 1261703010), False, 448, 420) = 0 Then

            GetUrls_Research_Interface_lblNote1GetUrlResearch_Fill(AssemblyResolver.ComposeText(1, 7L, 1261702701))
            GetUrls_Research_Interface_lblNote2GetUrlResearch_Fill(AssemblyResolver.ComposeText(5, 11L, 1261702719))
            GetUrls_Research_Interface_lblNote3GetUrlResearch_Fill(AssemblyResolver.ComposeText(0, 2L, 1261702672))
            GetUrls_Research_Interface_lblNote4GetUrlResearch_Fill(AssemblyResolver.ComposeText(2, 1L, 1261702767))

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(2, 1L, 1261702982), False, 828, 856) = 0 Then

            GetUrls_Research_Interface_lblNote1GetUrlResearch_Fill(AssemblyResolver.ComposeText(4, 3L, 1261713217))
            GetUrls_Research_Interface_lblNote2GetUrlResearch_Fill(AssemblyResolver.ComposeText(8, 15L, 1261702706))
            GetUrls_Research_Interface_lblNote3GetUrlResearch_Fill(AssemblyResolver.ComposeText(1, 6L, 1261702673))
            GetUrls_Research_Interface_lblNote4GetUrlResearch_Fill(AssemblyResolver.ComposeText(6, 6L, 1261702763))

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(1, 7L, 1261699493), False, 126, 26) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(4, 1L, 1261699518), False, 453, 417) = 0 Then

            GetUrls_Research_Interface_lblNote1GetUrlResearch_Fill(AssemblyResolver.ComposeText(7, 11L, 1261702721))
            GetUrls_Research_Interface_lblNote2GetUrlResearch_Fill(AssemblyResolver.ComposeText(0, 11L, 1261702737))
            GetUrls_Research_Interface_lblNote3GetUrlResearch_Fill(AssemblyResolver.ComposeText(1, 5L, 1261713220))
            GetUrls_Research_Interface_lblNote4GetUrlResearch_Fill(AssemblyResolver.ComposeText(3, 8L, 1261713222))

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(4, 15L, 1261699477), False, 12, 104) = 0 Or Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(2, 6L, 1261699583), False, 35, 71) = 0 Then

            GetUrls_Research_Interface_lblNote1GetUrlResearch_Fill(AssemblyResolver.ComposeText(3, 0L, 1261702725))
            GetUrls_Research_Interface_lblNote2GetUrlResearch_Fill(AssemblyResolver.ComposeText(7, 9L, 1261702838))
            GetUrls_Research_Interface_lblNote3GetUrlResearch_Fill(AssemblyResolver.ComposeText(7, 1L, 1261713218))
            GetUrls_Research_Interface_lblNote4GetUrlResearch_Fill(AssemblyResolver.ComposeText(5, 2L, 1261713216))

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(7, 13L, 1261703061), False, 664, 764) = 0 Then

            GetUrls_Research_Interface_lblNote1GetUrlResearch_Fill(AssemblyResolver.ComposeText(3, 11L, 1261713222))
            GetUrls_Research_Interface_lblNote2GetUrlResearch_Fill(AssemblyResolver.ComposeText(6, 8L, 1261713219))
            GetUrls_Research_Interface_lblNote3GetUrlResearch_Fill(AssemblyResolver.ComposeText(8, 14L, 1261713229))
            GetUrls_Research_Interface_lblNote4GetUrlResearch_Fill(AssemblyResolver.ComposeText(8, 11L, 1261713229))

        ElseIf Common.CompareStrings(UrlResearch_Command_Interface_CmbCommandUrlResearch_Get(), AssemblyResolver.ComposeText(4, 3L, 1261702930), False, 612, 512) = 0 Then

            GetUrls_Research_Interface_lblNote1GetUrlResearch_Fill(AssemblyResolver.ComposeText(8, 2L, 1261700152))
            GetUrls_Research_Interface_lblNote2GetUrlResearch_Fill(AssemblyResolver.ComposeText(5, 13L, 1261713216))
            GetUrls_Research_Interface_lblNote3GetUrlResearch_Fill(AssemblyResolver.ComposeText(6, 4L, 1261713219))
            GetUrls_Research_Interface_lblNote4GetUrlResearch_Fill(AssemblyResolver.ComposeText(8, 14L, 1261713229))

        End If
    End Sub

    ''' <summary>
    ''' Appends to the item list that ApplicationHelpers.GetComboBoxItems returns for
    ''' GetFilterCombo2(). The number and character arguments are passed through unchanged.
    ''' </summary>
    Public Sub UrlResearch_Command_Interface_CmbCommandUrlResearch_Add(ByVal sValue As String)

        ApplicationHelpers.GetComboBoxItems(GetFilterCombo2(), 361, ChrW(258)).Add(sValue)

    End Sub

    ''' <summary>
    ''' Sets the combo's text instead of adding an item, so the item list stays the same.
    ''' </summary>
    Public Sub UrlResearch_Command_Interface_CmbCommandUrlResearch_Fill(ByVal sValue As String)

        Call ApplicationHelpers.SetComboBoxText(GetFilterCombo2(), sValue, 876, ChrW(847))

    End Sub

    ''' <summary>
    ''' Both handlers and the note refresh read the command through this function, so each of their
    ''' comparisons gets the current text.
    ''' </summary>
    Public Function UrlResearch_Command_Interface_CmbCommandUrlResearch_Get() As String

        Dim mStr1 As IComparable

        mStr1 = AssemblyResolver.GetComboBoxText(GetFilterCombo2(), 166, ChrW(206))

        ' TryCast returns Nothing when the value is not a String. In VB, comparing Nothing with =
        ' treats it as an empty string, so a failed cast does not throw in the callers.
        Return TryCast(mStr1, String)

    End Function

    Public Sub UrlResearch_Command_Interface_CmbCommandUrlResearch_Clear()

        Call ApplicationHelpers.GetComboBoxItems(GetFilterCombo2(), 163, ChrW(200)).Clear()

    End Sub

    Public Sub UrlResearch_Interface_cmbValue1UrlResearch_Add(ByVal sValue As String)

        Call ApplicationHelpers.GetComboBoxItems(GetTargetCombo(), 621, ChrW(518)).Add(sValue)

    End Sub

    Public Sub UrlResearch_Interface_cmbValue1UrlResearch_Fill(ByVal sValue As String)

        Call ApplicationHelpers.SetComboBoxText(GetTargetCombo(), sValue, 370, ChrW(337))

    End Sub

    ''' <summary>
    ''' Unlike the command getter, this one passes the target combo's text through
    ''' AssemblyResolver.NormalizeText before returning it.
    ''' </summary>
    Public Function UrlResearch_Interface_cmbValue1UrlResearch_Get() As String

        Dim mStr1 As IComparable

        ' The normalized result is stored as IComparable and cast back to String. A non-String
        ' result comes back as Nothing.
        mStr1 = AssemblyResolver.NormalizeText(AssemblyResolver.GetComboBoxText(GetTargetCombo(), 59, "S"c), 593, 516)

        Return TryCast(mStr1, String)

    End Function

    ''' <summary>
    ''' Removes every item from the target combo's list. Whether the displayed text is also cleared
    ''' depends on the object that GetComboBoxItems returns.
    ''' </summary>
    Public Sub UrlResearch_Interface_cmbValue1UrlResearch_Clear()

        Call ApplicationHelpers.GetComboBoxItems(GetTargetCombo(), 481, ChrW(394)).Clear()

    End Sub


    Public Sub UrlResearch_Interface_cmbValue2UrlResearch_Add(ByVal sValue As String)

        Call ApplicationHelpers.GetComboBoxItems(GetSourceCombo(), 475, ChrW(432)).Add(sValue)

    End Sub

    Public Sub UrlResearch_Interface_cmbValue2UrlResearch_Fill(ByVal sValue As String)

        Call ApplicationHelpers.SetComboBoxText(GetSourceCombo(), sValue, 984, ChrW(1019))

    End Sub

    ''' <summary>
    ''' Mirrors the target getter but reads the source combo. The variable is typed IComparable(Of
    ''' String), and TryCast still yields Nothing for a non-String.
    ''' </summary>
    Public Function UrlResearch_Interface_cmbValue2UrlResearch_Get() As String

        Dim mStr1 As IComparable(Of String)

        ' The source text is normalized with its own argument pair before the cast.
        mStr1 = AssemblyResolver.NormalizeText(AssemblyResolver.GetComboBoxText(GetSourceCombo(), 787, ChrW(891)), 329, 284)

        Return TryCast(mStr1, String)

    End Function

    ''' <summary>
    ''' Clears only the source combo's item list. The other combos are not touched.
    ''' </summary>
    Public Sub UrlResearch_Interface_cmbValue2UrlResearch_Clear()

        Call ApplicationHelpers.GetComboBoxItems(GetSourceCombo(), 110, ChrW(5)).Clear()

    End Sub

    ''' <summary>
    ''' Appends to the mode combo's item list. This group has only Add and Fill, with no getter or
    ''' clear.
    ''' </summary>
    Public Sub UrlResearch_Interface_cmbValue3UrlResearch_Add(ByVal sValue As String)

        Call ApplicationHelpers.GetComboBoxItems(GetModeCombo(), 870, ChrW(781)).Add(sValue)

    End Sub

    ''' <summary>
    ''' Sets the mode combo's displayed text directly, with the same argument pattern as the other
    ''' Fill wrappers.
    ''' </summary>
    Public Sub UrlResearch_Interface_cmbValue3UrlResearch_Fill(ByVal sValue As String)

        Call ApplicationHelpers.SetComboBoxText(GetModeCombo(), sValue, 186, ChrW(153))

    End Sub

End Class

End Namespace
