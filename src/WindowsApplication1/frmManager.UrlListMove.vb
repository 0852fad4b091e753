Imports System.ComponentModel
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

#Region "Declaration"

#End Region

#Region "Process"

    ''' <summary>
    ''' Sets the note label from the command dropdown text. Each of the three branches compares that
    ''' text against composed texts and writes its own composed note. When the text matches none of
    ''' them, the label keeps whatever it showed before.
    ''' </summary>
    Public Sub UrlList_Main_Process_FillNote()

        If Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(8, 12L, 1261700476) Then
            UrlList_Main_Interface_lblNote1UrlListMain_Fill(AssemblyResolver.ComposeText(1, 3L, 1261713220))
        ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(4, 9L, 1261703527) Or _
               Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(2, 0L, 1261700474) Or _
               Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(2, 14L, 1261700366) Or _
               Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(0, 10L, 1261700376) Then
            UrlList_Main_Interface_lblNote1UrlListMain_Fill(AssemblyResolver.ComposeText(7, 14L, 1261700151))
        ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(8, 7L, 1261700444) Or _
               Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(5, 6L, 1261700523) Then
            UrlList_Main_Interface_lblNote1UrlListMain_Fill(AssemblyResolver.ComposeText(2, 12L, 1261713223))
        End If
    End Sub
#End Region

#Region "Interface"

    ''' <summary>
    ''' The command dropdown wrappers work on ModeSelector. _Get returns its Text, and every
    ''' dispatch in the move and navigate code compares against that Text, so typed text counts the
    ''' same as a chosen item.
    ''' </summary>
    Public Sub Url_List_Interface_CmbCommandUrlList_Add(ByVal sValue As String)
        ModeSelector.Items.Add(sValue)
    End Sub
    Public Sub Url_List_Interface_CmbCommandUrlList_Fill(ByVal sValue As String)
        ModeSelector.Text = sValue
    End Sub
    Public Function Url_List_Interface_CmbCommandUrlList_Get() As String
        Return ModeSelector.Text
    End Function

    Public Sub Url_List_Interface_CmbCommandUrlList_Clear()
        ModeSelector.Items.Clear()
    End Sub

    ''' <summary>
    ''' The value dropdown from GetListCombo holds the option that Url_List_Move_Helper_IsValid
    ''' checks and the move filters compare against.
    ''' </summary>
    Public Sub Url_List_Interface_cmbValue1UrlList_Add(ByVal sValue As String)
        GetListCombo().Items.Add(sValue)
    End Sub
    Public Sub Url_List_Interface_cmbValue1UrlList_Fill(ByVal sValue As String)
        GetListCombo().Text = sValue
    End Sub
    Public Function Url_List_Interface_cmbValue1UrlList_Get() As String
        Return GetListCombo().Text
    End Function

    Public Sub Url_List_Interface_cmbValue1UrlList_Clear()
        GetListCombo().Items.Clear()
    End Sub

    Public Sub UrlList_Main_Interface_lblNote1UrlListMain_Fill(ByVal sValue As String)
        GetLogLabel().Text = sValue
    End Sub
#End Region

#Region "Move"

#Region "Event"
    ''' <summary>
    ''' The checks must pass first. The move then writes to the database, and only after it do
    ''' LoadUrlTypeData and Url_Process_Fill read the data again.
    ''' </summary>
    Public Sub Url_List_Move_Event_Process_Move()
        If Not Url_List_Move_Helper_IsValid() Then Exit Sub
        Url_List_Move_Process_Start()
        LoadUrlTypeData()
        Url_Process_Fill()
    End Sub

    Public Sub Url_List_Move_Process_Initialize()
        Url_List_Move_Process_FillOpt()
    End Sub

    ''' <summary>
    ''' Fills the value dropdown with 0 to 5000000 in steps of 50000, that is 0, 50000, 100000 …
    ''' 5000000, which is 101 entries. Clearing first keeps repeated calls, such as one on each
    ''' Alexa selection change, from duplicating the list.
    ''' </summary>
    Public Sub Url_List_Move_Process_FillOpt()
        Url_List_Interface_cmbValue1UrlList_Clear()
        Dim Id As Integer = 0
        While Id <= 5000000
            Url_List_Interface_cmbValue1UrlList_Add(CStr(Id))
            Id += 50000
        End While

    End Sub

#End Region


    ''' <summary>
    ''' Picks the target type name from the command, makes sure a URL type with that name exists,
    ''' looks up its id, then updates each row that the command's filter selects. Rows are walked by
    ''' index over _state.UrlTable, while the first filter reads the grid at the same index, so grid
    ''' rows must follow the table's order.
    ''' </summary>
    Public Sub Url_List_Move_Process_Start()

        ' The first two commands append a composed suffix to the current type name. The next two
        ' replace a composed piece of it with the value dropdown text. Any other command leaves
        ' TargetUrlTypeName as it was.
        If Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(8, 11L, 1261703531) Then
            _state.TargetUrlTypeName = UrlType_Interface_cmbUrlType_Get() & AssemblyResolver.ComposeText(5, 5L, 1261700112)
        ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(7, 8L, 1261700479) Then
            _state.TargetUrlTypeName = UrlType_Interface_cmbUrlType_Get() & AssemblyResolver.ComposeText(3, 13L, 1261700122)
        ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(2, 13L, 1261700366) Then
            _state.TargetUrlTypeName = Replace(UrlType_Interface_cmbUrlType_Get(), AssemblyResolver.ComposeText(2, 10L, 1261700193), Url_List_Interface_cmbValue1UrlList_Get())
        ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(8, 11L, 1261700368) Then
            _state.TargetUrlTypeName = Replace(UrlType_Interface_cmbUrlType_Get(), AssemblyResolver.ComposeText(6, 12L, 1261700203), Url_List_Interface_cmbValue1UrlList_Get())
        End If

        ' Creation comes before the lookup so that the lookup can find a type created here.
        If Not Url_List_Move_Helper_IsUrlTypeAvailable() Then
            Url_List_Move_Process_CreateUrlType()
        End If

        Dim flgSuccess As Boolean = False
        Dim PkUrlType As Long = Url_List_Move_Helper_GetUrlTypeId()
        ' -1 means the lookup returned no rows even after the create step, so a message is shown
        ' and no row is touched.
        If PkUrlType = -1 Then
            MsgBox(AssemblyResolver.ComposeText(2, 5L, 1261700213), MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If
        Dim i As Integer = 0
        ' ic is the last index, so an empty table gives -1 and the loop body never runs.
        Dim ic As Integer = _state.UrlTable.Rows.Count - 1

        While i <= ic
            ' Reset for each row so that one row's match never carries over to the next.
            flgSuccess = False

            If Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(7, 15L, 1261703524) Then
                ' The first filter reads a checkbox cell in the grid. The other filters read table
                ' columns and skip rows whose value is DBNull.
                If GetResultsGrid().Rows(i).Cells(AssemblyResolver.ComposeText(1, 13L, 1261705094)).Value = True Then
                    flgSuccess = True
                End If
            ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(4, 13L, 1261700476) Then
                If Not IsDBNull(_state.UrlTable.Rows(i)(AssemblyResolver.ComposeText(4, 11L, 1261705761))) Then
                    If _state.UrlTable.Rows(i)(AssemblyResolver.ComposeText(2, 11L, 1261705767)) = -1 Then
                        flgSuccess = True
                    End If
                End If
            ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(0, 6L, 1261700364) Then
                If Not IsDBNull(_state.UrlTable.Rows(i)(AssemblyResolver.ComposeText(6, 12L, 1261705763))) Then
                    If _state.UrlTable.Rows(i)(AssemblyResolver.ComposeText(7, 15L, 1261705762)) = Url_List_Interface_cmbValue1UrlList_Get() Then
                        flgSuccess = True
                    End If
                End If
            ElseIf Url_List_Interface_CmbCommandUrlList_Get() = AssemblyResolver.ComposeText(1, 3L, 1261700377) Then
                If Not IsDBNull(_state.UrlTable.Rows(i)(AssemblyResolver.ComposeText(1, 12L, 1261705764))) Then
                    ' Matches rows whose value is at most the dropdown text, with late binding
                    ' doing the compare. For example, a value of 30000 with the dropdown at
                    ' "50000" matches.
                    If _state.UrlTable.Rows(i)(AssemblyResolver.ComposeText(3, 15L, 1261705766)) <= Url_List_Interface_cmbValue1UrlList_Get() Then
                        flgSuccess = True
                    End If
                End If
            End If

            Dim sql As String

            If flgSuccess Then

                ' One update is sent for each matching row, built from the type id and the row's
                ' key column.
                sql = AssemblyResolver.ComposeText(2, 7L, 1261700172) & PkUrlType & _
                      AssemblyResolver.ComposeText(6, 7L, 1261700266) & _
                      AssemblyResolver.ComposeText(5, 6L, 1261700279) & _
                      _state.UrlTable.Rows(i)(AssemblyResolver.ComposeText(6, 1L, 1261710541))

                Db_Data_Execute(AssemblyResolver.ComposeText(1, 2L, 1261713336), sql)
            End If
            i += 1
        End While

    End Sub

    ''' <summary>
    ''' Inserts a URL type for currentId named TargetUrlTypeName. A ' in the name is doubled to ''
    ''' inside the SQL literal.
    ''' </summary>
    Public Sub Url_List_Move_Process_CreateUrlType()
        Dim sName As String = CStr(currentId)
        Dim Guid As String() = New String(4) {}
        Guid(0) = AssemblyResolver.ComposeText(1, 3L, 1261706423)
        Guid(1) = sName
        Guid(2) = AssemblyResolver.ComposeText(4, 5L, 1261709414)
        Guid(3) = Replace(_state.TargetUrlTypeName, "'", "''")
        Guid(4) = AssemblyResolver.ComposeText(5, 1L, 1261707611)
        Db_Data_Execute(AssemblyResolver.ComposeText(1, 12L, 1261713331), String.Concat(Guid))
    End Sub

    ''' <summary>
    ''' Returns the id column of the first returned row as Long, or -1 when the query returns no
    ''' rows. The name's quotes are doubled the same way as in the create step.
    ''' </summary>
    Public Function Url_List_Move_Helper_GetUrlTypeId() As Long
        Dim PKUrlType As Long = -1
        Dim Guid As String() = New String(4) {}
        Guid(0) = AssemblyResolver.ComposeText(8, 1L, 1261710427)
        Guid(1) = CStr(currentId)
        Guid(2) = AssemblyResolver.ComposeText(2, 10L, 1261700228)
        Guid(3) = Replace(_state.TargetUrlTypeName, "'", "''")
        Guid(4) = AssemblyResolver.ComposeText(7, 13L, 1261713329)
        Db_Data_Execute(AssemblyResolver.ComposeText(0, 7L, 1261713303), String.Concat(Guid))
        Dim flgFind As Boolean = (Database.ResultTable.Rows.Count > 0)
        If flgFind Then
            PKUrlType = CLng(Database.ResultTable.Rows(0).Item(AssemblyResolver.ComposeText(7, 15L, 1261710477)))

        End If
        Return PKUrlType
    End Function
#End Region

End Class
End Namespace
