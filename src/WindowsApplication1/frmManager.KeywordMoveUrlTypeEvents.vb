Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form

    ''' <summary>
    ''' Id of the keyword type that checked rows are moved to. Keyword_Others_Move_Process_Set
    ''' writes it and Keyword_Others_Move_Process_Move reads it, so Set must run first.
    ''' </summary>
    Private MoveKeywordTypeId As Long


    'KEYWORD_ALL
#Region "Keyword_All_Process"
    ''' <summary>
    ''' Sends one statement per grid row, joining bSelected, which VB renders as "True" or "False",
    ''' with a cell value from that row.
    ''' </summary>
    Public Sub Keyword_All_Process_SelectAll(bSelected As Boolean)
        Dim sSQL As String
        Dim iX As Integer

        ' Stops at Count - 2, so the last row is skipped; with 5 rows, indexes 0 to 3 are sent.
        For iX = 0 To GetGridView().Rows.Count - 2
            sSQL = "" & bSelected & "" & GetGridView().Rows(iX).Cells("").Value

            Db_Data_Execute("", sSQL)
        Next
    End Sub
#End Region

#Region "KeywordAll_Interface"
    Public Sub KeywordAll_Interface_chkAllKeyword_Fill(bValue As Boolean)
        ActiveCheckBox.Checked = bValue
    End Sub

    Public Function KeywordAll_Interface_chkAllKeyword_Get() As Boolean
        ' Indeterminate counts as checked, because only Unchecked gives False.
        KeywordAll_Interface_chkAllKeyword_Get = ActiveCheckBox.CheckState <> CheckState.Unchecked
    End Function
#End Region


#Region "Keyword_Selected"
    Public Sub Keyword_Selected_Process_UpdateSelected()
        Dim sSQL As String
        Dim bChecked As Boolean


        ' Flips the stored flag: a row whose cell reads True is written as False, and any other
        ' value is written as True.
        If GetGridView().CurrentRow.Cells("").Value = True Then
            bChecked = False
        Else
            bChecked = True
        End If
        sSQL = "UPDATE tblRelKeyword SET bSelected = " & bChecked & " WHERE idKeyword = " & GetGridView().CurrentRow.Cells("").Value

        Db_Data_Execute("", sSQL)

    End Sub


#End Region

#Region "Keyword_Others"

#Region "Keyword_Others_Move"
    ''' <summary>
    ''' Order matters here. The target type is made and its id kept first, then the checked rows are
    ''' processed. Finally the grid and the keyword type combo are reloaded so both reflect the
    ''' result.
    ''' </summary>
    Public Sub Keyword_Others_Move_Event_Move()
        Keyword_Others_Move_Process_Set()
        Keyword_Others_Move_Process_Move()
        Keyword_Process_Fill()

        FillKeywordTypeCombo()


    End Sub

    Public Sub Keyword_Others_Move_Process_Set()

        ' The keyword type is created when it is missing, so the id lookup below has a row to
        ' find.
        If KeywordType_Helper_IsKeywordTypeAvailable(Keyword_Others_Interface_cmbValue1KeywordMain_Get()) = False Then KeywordType_Helper_CreateNewKeywordType(Keyword_Others_Interface_cmbValue1KeywordMain_Get())

        MoveKeywordTypeId = Keyword_Helper_GetKeywordTypeId(Keyword_Others_Interface_cmbValue1KeywordMain_Get())


    End Sub
    Public Sub Keyword_Others_Move_Process_Move()
        Dim bChecked As Boolean
        Dim lValue1Id As Long
        Dim lValue2Id As Long
        Dim iX As Integer



        ' Walks every row and acts only on those whose CheckColumn cell is True.
        For iX = 0 To GetGridView().Rows.Count - 1
            bChecked = GetGridView().Rows(iX).Cells("CheckColumn").Value = True
            If bChecked Then
                'Get Keywordtype_Value1
                If Not IsDBNull(GetGridView().Rows(iX).Cells("").Value) Then
                    lValue1Id = CLng(GetGridView().Rows(iX).Cells("").Value)
                Else
                    lValue1Id = 0
                End If

                If Not IsDBNull(GetGridView().Rows(iX).Cells("").Value) Then
                    lValue2Id = CLng(GetGridView().Rows(iX).Cells("").Value)
                Else
                    lValue2Id = 0
                End If

                ' Each text cell has & "" appended before Replace so that a null value turns into
                ' text, and its quotes are then doubled. The two ids from above close the
                ' statement.
                commandText = "" & currentId & "" & MoveKeywordTypeId & _
                "" & Replace(GetGridView().Rows(iX).Cells("").Value & "", "'", "''") & _
                "" & Replace(GetGridView().Rows(iX).Cells("").Value & "", "'", "''") & _
                "" & Replace(GetGridView().Rows(iX).Cells("").Value & "", "'", "''") & _
                "" & lValue1Id & "" & lValue2Id & ""
                Db_Data_Execute("", commandText)

                ' A second statement per checked row, built from another cell of the same row,
                ' follows the first.
                commandText = "" & GetGridView().Rows(iX).Cells("").Value
                Db_Data_Execute("", commandText)
            End If
        Next
    End Sub

    Public Sub Keyword_Others_Move_Process_FillOpt()
        Dim X As Integer
        Dim sSQL As String

        ' The combo list is cleared first so that reloading does not repeat names. Each result row
        ' then adds its sName value.
        Keyword_Others_Interface_cmbValue1KeywordMain_Clear()

        sSQL = Replace("", CStr(currentId), "")

        Db_Data_Execute("", sSQL)

        For X = 0 To Support.Database.ResultTable.Rows.Count - 1
            Keyword_Report_Interface_cmbValue1KeywordMain_Add(CStr(Support.Database.ResultTable.Rows(X)("sName")))
        Next X
    End Sub

    Public Function Keyword_Others_Move_Helper_IsValid() As Boolean
        Dim bAreValues As Boolean

        ' Starts as True; any returned row shows a message and makes the result False.
        Keyword_Others_Move_Helper_IsValid = True

        commandText = "" & currentId & "" & Replace(Keyword_Others_Interface_cmbValue1KeywordMain_Get(), "'", "''") & ""

        Db_Data_Execute("", commandText)

        bAreValues = Support.Database.ResultTable.Rows.Count > 0

        If bAreValues Then
            MsgBox("Fail Values Exist")
            Keyword_Others_Move_Helper_IsValid = False
        End If

    End Function
#End Region

#End Region

#Region "Event_Process"

    Private Sub OnUrlTypeRefreshClick(sender As Object, e As EventArgs) Handles fillButton.Click
        ' Refresh only reloads the selection; LoadUrlTypeData is not called here.
        ReloadUrlTypeSelection()
    End Sub

    Private Sub OnUrlTypeCommandClick(sender As Object, e As EventArgs) Handles AddButton.Click

        Select Case UrlType_Interface_CmbCommandUrlType_Get()
            Case ""
                MsgBox("")

            Case ""
                UrlType_Event_Process_Add()

            Case ""
                UrlType_Event_Process_Update()

            Case ""

                UrlType_Event_Process_Delete()

            Case ""
                UrlType_Event_Process_Clear()
            Case ""
                UrlType_Event_Process_Clear()
        End Select


    End Sub

    Public Sub UrlType_Event_Process_Add()

        ' Adding stops when the type already exists. After the add, the data, the selection and
        ' the dependent import options are all reloaded.
        If UrlType_Helper_IsUrlTypeAvailable(UrlType_Interface_cmbUrlType_Get()) Then
            MsgBox("Url Type Available")
            Exit Sub
        End If

        UrlType_Process_Add()

        LoadUrlTypeData()
        ReloadUrlTypeSelection()


        OutputInputImport_Process_PopulateOption()

    End Sub

    Public Sub UrlType_Event_Process_Update()
        ' Update needs an existing type and reloads only the data, not the selection or the import
        ' options.
        If Not UrlType_Helper_IsUrlTypeAvailable(UrlType_Interface_cmbUrlType_Get()) Then
            MsgBox("Url Type Does Not Exist")
            Exit Sub
        End If

        UrlType_Process_Update()

        LoadUrlTypeData()

    End Sub

#End Region


End Class

End Namespace
