Imports System.Text.RegularExpressions
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region " Component Designer generated code. "

#End Region
#Region " Url List Move Helper "
    ''' <summary>
    ''' For any command other than the two composed ones, Exit Function returns the Boolean default
    ''' False with no message. After that, an empty value dropdown gives a message and False, and a
    ''' failed ToBooleanValue check on the value text gives another message.
    ''' </summary>
    Public Function Url_List_Move_Helper_IsValid() As Boolean
        Dim bValid As Boolean = True

        If Not (Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(5, 7L, 1261700361) Or Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(5, 8L, 1261700381)) Then
            bValid = False
        End If

        If bValid = False Then
            Exit Function
        End If

        If Url_List_Interface_cmbValue1UrlList_Get() = "" Then
            MsgBox(AssemblyResolver.ComposeText(8, 14L, 1261703372))
            Return False
        End If

        If Not ApplicationHelpers.ToBooleanValue(Of Object)(Url_List_Interface_cmbValue1UrlList_Get(), ChrW(929), ChrW(980)) Then
            MsgBox(AssemblyResolver.ComposeText(6, 12L, 1261703381))
            bValid = False
        End If

        Return bValid
    End Function
#End Region
#Region " Url List UpdateAlexa "
    ''' <summary>
    ''' True when the query built from currentId and TargetUrlTypeName returns at least one row.
    ''' Url_List_Move_Process_Start creates the type when this is False.
    ''' </summary>
    Public Function Url_List_Move_Helper_IsUrlTypeAvailable() As Boolean
        Dim bAvailable As Boolean

        Dim Result As Object

        bAvailable = False

        Dim Strings As String()
        ReDim Strings(0 To 4)
        Strings(0) = AssemblyResolver.ComposeText(1, 0L, 1261700243)
        Strings(1) = CStr(currentId)
        Strings(2) = AssemblyResolver.ComposeText(1, 1L, 1261700231)
        Strings(3) = _state.TargetUrlTypeName
        Strings(4) = AssemblyResolver.ComposeText(8, 3L, 1261713342)
        Result = String.Concat(Strings)

        Db_Data_Execute(AssemblyResolver.ComposeText(4, 13L, 1261713299), Result)

        If Database.ResultTable.Rows.Count > 0 Then
            bAvailable = True
        End If

        Return bAvailable
    End Function
#End Region
#Region " Url List Navigate "
    ''' <summary>
    ''' After the checks, one command opens the current row's cell text as it stands. The other
    ''' splits that cell text on a composed separator and opens only the first part.
    ''' </summary>
    Public Sub Url_List_Navigate_Event_Navigate()

        If Url_List_Navigate_Helper_IsValid() = False Then
            Exit Sub
        End If

        If Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(2, 8L, 1261700438) Then
            Dim Result As String
            Result = CStr(GetResultsGrid().CurrentRow.Cells(AssemblyResolver.ComposeText(2, 7L, 1261706192)).Value)
            Url_List_Navigate_Process_Go(Result)
        ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(3, 0L, 1261700525) Then
            Dim Result As String()
            Result = GetResultsGrid().CurrentRow.Cells(AssemblyResolver.ComposeText(0, 5L, 1261706194)).Value.Split(AssemblyResolver.ComposeText(6, 9L, 1261712837))
            Url_List_Navigate_Process_Go(Result(0))
        End If
    End Sub

    ''' <summary>
    ''' The composed prefix is joined directly before sUrl, and the result goes to
    ''' Common.StartProcess.
    ''' </summary>
    Public Sub Url_List_Navigate_Process_Go(ByVal sUrl As String)

        Common.StartProcess(Of String)(AssemblyResolver.ComposeText(5, 13L, 1261712874) & sUrl, 755, 707)

    End Sub

    ''' <summary>
    ''' Three checks run in order, and each shows its own message and returns False. The
    ''' CurrentRow.Index test is reached only after both ToBooleanValue checks on the grid return
    ''' False.
    ''' </summary>
    Public Function Url_List_Navigate_Helper_IsValid() As Boolean
        Dim bValid As Boolean = True

        If ApplicationHelpers.ToBooleanValue(Of Object)(GetResultsGrid(), ChrW(177), ChrW(197)) Then
            MsgBox(AssemblyResolver.ComposeText(3, 1L, 1261700297))
            Return False
        End If

        If ApplicationHelpers.ToBooleanValue(Of Object)(GetResultsGrid(), ChrW(89), ChrW(42)) Then
            MsgBox(AssemblyResolver.ComposeText(4, 12L, 1261700302))
            Return False
        End If

        If GetResultsGrid().CurrentRow.Index = -1 Then
            MsgBox(AssemblyResolver.ComposeText(4, 11L, 1261700302))
            Return False
        End If

        Return bValid
    End Function
#End Region
#Region " Url List UpdateAlexa "

    ''' <summary>
    ''' DocumentCompleted can fire several times for one page, for example once for each frame. The
    ''' handler moves on only when the browser reports Complete.
    ''' </summary>
    Private Sub HandleBrowserDocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles DocumentBrowser.DocumentCompleted
        If DocumentBrowser.ReadyState = WebBrowserReadyState.Complete Then
            Url_List_UpdateAlexa_Process_DocumentCompleted()
        End If

    End Sub
    ''' <summary>
    ''' Loads the rows to update for currentId and the current URL type. ResultTable is copied so
    ''' the list survives the later Db_Data_Execute calls, which read their results from the same
    ''' table. The index starts at -1 so the first Iterate lands on row 0.
    ''' </summary>
    Public Sub Url_List_UpdateAlexa_Process_Start()

        Dim sQuery

        sQuery = AssemblyResolver.ComposeText(4, 9L, 1261699872) & CStr(currentId) & AssemblyResolver.ComposeText(2, 10L, 1261705887) & CStr(_state.UrlTypeId)
        Db_Data_Execute(AssemblyResolver.ComposeText(5, 13L, 1261713298), sQuery)

        _state.AlexaUrlTable = Database.ResultTable.Copy()
        _state.AlexaRowIndex = -1

        Url_List_UpdateAlexa_Process_Iterate()

    End Sub
    ''' <summary>
    ''' Moves on one row and navigates the browser to a composed address plus that row's column. The
    ''' chain continues through HandleBrowserDocumentCompleted, which calls back here. Past the last
    ''' row it shows a message and stops, and with an empty table that happens on the first call
    ''' because 0 &lt; 0 is False.
    ''' </summary>
    Public Sub Url_List_UpdateAlexa_Process_Iterate()
        Dim bHasNext As Boolean

        _state.AlexaRowIndex += 1
        bHasNext = _state.AlexaRowIndex < _state.AlexaUrlTable.Rows.Count

        If bHasNext Then
            DocumentBrowser.Navigate(AssemblyResolver.ComposeText(5, 12L, 1261699942) & _state.AlexaUrlTable.Rows(CInt(_state.AlexaRowIndex))(AssemblyResolver.ComposeText(1, 0L, 1261706195)))
        Else
            MsgBox(AssemblyResolver.ComposeText(1, 14L, 1261699915))
        End If

    End Sub
    ''' <summary>
    ''' Applies the composed pattern to the page body. Only when group 1 captured is the text, after
    ''' two composed replacements, put into an update keyed by the row's column. The grid refill and
    ''' the next step run whether or not there was a match, so a page without a match does not stop
    ''' the chain.
    ''' </summary>
    Public Sub Url_List_UpdateAlexa_Process_DocumentCompleted()
        Dim rankPattern As Regex = _
        New Regex(AssemblyResolver.ComposeText(5, 9L, 1261699926))
        Dim m As Match = _
            rankPattern.Match(DocumentBrowser.Document.Body.InnerHtml)

        If m.Groups(1).Success = True Then

            Dim sAlexaRank As String
            sAlexaRank = AssemblyResolver.ComposeText(2, 6L, 1261700031) & m.Groups(1).ToString.Replace(AssemblyResolver.ComposeText(5, 8L, 1261699994), AssemblyResolver.ComposeText(4, 4L, 1261713080)).Replace(AssemblyResolver.ComposeText(6, 11L, 1261700073), AssemblyResolver.ComposeText(1, 1L, 1261713085)) & AssemblyResolver.ComposeText(1, 4L, 1261700073) & _state.AlexaUrlTable.Rows(CInt(_state.AlexaRowIndex))(AssemblyResolver.ComposeText(5, 1L, 1261710542))

            Db_Data_Execute(AssemblyResolver.ComposeText(5, 3L, 1261713340), sAlexaRank)
        End If

        Url_Process_Fill()
        Url_List_UpdateAlexa_Process_Iterate()

    End Sub
#End Region
#Region " Url _ReduceToRootUrl "
    ''' <summary>
    ''' Any answer other than No goes ahead, and the grid is refilled after the update.
    ''' </summary>
    Public Sub Url__ReduceToRootUrl_Event_Do()
        If Url__ReduceToRootUrl_IsValid() = False Then
            Exit Sub
        End If

        Dim bCancel As Boolean = MsgBox(AssemblyResolver.ComposeText(6, 12L, 1261705008), Microsoft.VisualBasic.MsgBoxStyle.YesNo) = MsgBoxResult.No
        If bCancel Then
            Exit Sub
        End If

        Url__ReduceToRootUrl_Process_Do()
        Url_Process_Fill()

    End Sub

    ''' <summary>
    ''' For each grid row whose checkbox cell is True, takes the keyword that
    ''' TextResources.ExtractKeyword draws from another cell, doubles its quotes, and writes it into
    ''' an update keyed by the row's id cell. Rows that are not checked are left alone.
    ''' </summary>
    Public Sub Url__ReduceToRootUrl_Process_Do()
        Dim y As Integer

        For y = 0 To GetResultsGrid().Rows.Count - 1
            If GetResultsGrid().Rows.Item(y).Cells(AssemblyResolver.ComposeText(2, 11L, 1261705093)).Value = True Then
                commandText = AssemblyResolver.ComposeText(2, 9L, 1261705636) & Replace(TextResources.ExtractKeyword(CStr(GetResultsGrid().Rows.Item(y).Cells(AssemblyResolver.ComposeText(7, 8L, 1261706197)).Value)), "'", "''") & AssemblyResolver.ComposeText(0, 13L, 1261700061) & AssemblyResolver.ComposeText(7, 0L, 1261700277) & GetResultsGrid().Rows.Item(y).Cells(AssemblyResolver.ComposeText(1, 10L, 1261710538)).Value
                Db_Data_Execute(AssemblyResolver.ComposeText(4, 11L, 1261713341), commandText)
            End If
        Next

    End Sub
#End Region

End Class
End Namespace
