Imports Support
Namespace WindowsApplication1
Partial Public Class frmManager
	Inherits Form

	Private ImportLabel As Label

#Region "Common"
	''' <summary>
	''' Returns whether the Base Output Input check box is checked
	''' </summary>
	''' <remarks></remarks>
	Public Function OutputInput_Interface_chkBaseOutputInput_Get() As Boolean
		' CheckState Unchecked (0) gives False, while both Checked (1) and Indeterminate (2) give
		' True.
		Return CBool(EnableCheckBox.CheckState)
	End Function
	''' <summary>
	''' Fill out number of CR/LF of the Output Input text into the line count label
	''' </summary>
	''' <remarks></remarks>
	Public Sub OutputInput_Interface_lblLineOutputInput_Fill()
		Dim sValue() As String = OutputInput_Interface_txtOutputInput_Get().Split(vbCrLf)

		' Length - 1 counts the breaks rather than the pieces, so an empty box or text with no
		' break shows "0 Lines", and "a" + vbCrLf + "b" shows "1 Lines".
		StatusLabel2.Text = (sValue.Length - 1) & " Lines"
	End Sub
	''' <summary>
	''' Fill the Url Textbox with the given value
	''' </summary>
	''' <param name="sValue"></param>
	''' <remarks></remarks>
	Public Sub Keyword_Interface_txtUrl_Fill(ByVal sValue As String)
		GetValueTextBox().Text = sValue
	End Sub
	''' <summary>
	''' Obtain the trimmed text of the Url Textbox
	''' </summary>
	''' <remarks></remarks>
	Public Function Keyword_Interface_txtUrl_Get() As String
		Return Trim(GetValueTextBox().Text).Replace(AssemblyResolver.ComposeText(8, 5L, 1261713342), AssemblyResolver.ComposeText(8, 4L, 1261713076))
	End Function
	''' <summary>
	''' Bind the result table to the Keyword grid
	''' </summary>
	''' <remarks></remarks>
	Public Sub Keyword_Interface_dgKeyword_Initialize()
		GetGridView().DataSource = _state.KeywordTable
	End Sub
	''' <summary>
	''' Show the Keyword grid
	''' </summary>
	''' <param name="sValue"></param>
	''' <remarks></remarks>
	Public Sub Keyword_Interface_dgKeyword_Fill(ByVal sValue As String)
		GetGridView().Show()
	End Sub
	''' <summary>
	''' Build the record count text
	''' </summary>
	''' <remarks></remarks>
	Public Sub Keyword_Interface_lblRecordCount_Fill()
		Dim sRecordCount As String
		sRecordCount = _state.PageSize & AssemblyResolver.ComposeText(4, 11L, 1261704384)
	End Sub
	''' <summary>
	''' Fill Text Property of Record Count Label for Category Manager Form
	''' </summary>
	''' <remarks></remarks>
	Public Sub Category_RecordCount_lblRecordCount_Fill()
	End Sub
	''' <summary>
	''' 
	''' </summary>
	''' <remarks></remarks>
	Public Sub Common_Move_Process_Initialize()
		' The import data is loaded before the search side is initialized.
		FunctionImport_Process_Initialize()
		FunctionSearch_Process_Initialize()
	End Sub

	''' <summary>
	''' 
	''' </summary>
	''' <remarks></remarks>
	Public Sub Common_Move_Process_Prepare()
		' A TargetUrlTypeId of -1 marks a keyword not found in the databases; the sub then leaves
		' after the message with no other effect.
		If (_state.TargetUrlTypeId = -1) Then
			MsgBox("The selected Keyword has not been identified as registered in the Databases.  Please Insert it Into the" & _
			 " Keyword Table Of The Databases Before Inserting it On a Collection or on a Category", _
			 MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		Else
		End If
	End Sub
	''' <summary>
	''' procedure inserts the imported records into the collection reference tables for the current group.
	''' </summary>
	''' <remarks></remarks>
	Public Sub Common_Move_Process_Import()

		'This procedure establishes temporary datatables to store the data read from the databases
		Dim addTable As DataTable = New DataTable()
		Dim searchTable As DataTable = New DataTable()
		Dim sSqlCommand As String
		Dim iAddIncrement, iSearchIncrement As Integer
		Dim iFunctionSearchID As Long
		Dim bAddRecordCount As Boolean

		' The import rows are limited to the keyword in currentId.
		sSqlCommand = "SELECT * FROM tFunctionImport_Interface Where lFunctionImport_KeywordID=" & currentId

		Db_Data_Execute(AssemblyResolver.ComposeText(2, 12L, 1261713301), sSqlCommand)
		' The copy keeps the import rows stable while the loop below runs further queries that
		' refill Database.ResultTable.
		addTable = Database.ResultTable.Copy()
		For iAddIncrement = 0 To addTable.Rows.Count - 1
			'Obtain each record from the temporary record set table variable
			sSqlCommand = AssemblyResolver.ComposeText(1, 14L, 1261706423) & TargetCategoryId & AssemblyResolver.ComposeText(0, 12L, 1261709410) & _
			 addTable.Rows(iAddIncrement)(AssemblyResolver.ComposeText(5, 8L, 1261706404)) & AssemblyResolver.ComposeText(8, 0L, 1261707606)
			Db_Data_Execute(AssemblyResolver.ComposeText(6, 14L, 1261713332), sSqlCommand)

			sSqlCommand = AssemblyResolver.ComposeText(3, 13L, 1261710416) & TargetCategoryId & AssemblyResolver.ComposeText(8, 0L, 1261728004) & _
			 AssemblyResolver.ComposeText(3, 6L, 1261728023) & addTable.Rows(iAddIncrement)(AssemblyResolver.ComposeText(0, 1L, 1261706401)) & _
			 AssemblyResolver.ComposeText(6, 4L, 1261713328)
			Db_Data_Execute(AssemblyResolver.ComposeText(3, 9L, 1261713300), sSqlCommand)

			' When no row comes back, the import row links no references.
			bAddRecordCount = (Database.ResultTable.Rows.Count > 0)
			If bAddRecordCount Then
				iFunctionSearchID = CLng(Database.ResultTable.Rows(0)(AssemblyResolver.ComposeText(4, 4L, 1261710478)))
			Else
				Continue For
			End If

			sSqlCommand = AssemblyResolver.ComposeText(7, 7L, 1261728098) & addTable.Rows(iAddIncrement)(AssemblyResolver.ComposeText(0, 0L, 1261710474))
			Db_Data_Execute(AssemblyResolver.ComposeText(5, 2L, 1261713298), sSqlCommand)

			'This Loop traverses the searched records And readies them For insertion
			searchTable = Database.ResultTable.Copy()
			' searchTable is a copy for the same reason: each existence check inside this loop
			' replaces Database.ResultTable.
			For iSearchIncrement = 0 To searchTable.Rows.Count - 1
				sSqlCommand = AssemblyResolver.ComposeText(1, 15L, 1261704510) & TargetCategoryId & AssemblyResolver.ComposeText(4, 15L, 1261728008) & _
				 AssemblyResolver.ComposeText(8, 8L, 1261728094) & searchTable.Rows(iSearchIncrement)(AssemblyResolver.ComposeText(6, 11L, 1261705101)) & _
				 AssemblyResolver.ComposeText(7, 7L, 1261713329)
				Db_Data_Execute(AssemblyResolver.ComposeText(3, 9L, 1261713300), sSqlCommand)

				' The insert runs only when the check returned no rows, so a reference already
				' linked to TargetCategoryId is not added a second time.
				bAddRecordCount = (Database.ResultTable.Rows.Count = 0)
				If bAddRecordCount Then
					sSqlCommand = AssemblyResolver.ComposeText(2, 0L, 1261728165) & TargetCategoryId & AssemblyResolver.ComposeText(8, 0L, 1261710346) & _
					 iFunctionSearchID & AssemblyResolver.ComposeText(3, 8L, 1261709409) & _
					 searchTable.Rows(iSearchIncrement)(AssemblyResolver.ComposeText(2, 14L, 1261705097)) & AssemblyResolver.ComposeText(8, 7L, 1261707606)
					Db_Data_Execute(AssemblyResolver.ComposeText(6, 0L, 1261713332), sSqlCommand)
				End If
			Next
		Next

		' If the outer loop never ran, searchTable is still the empty table created above, so both
		' Dispose calls always have an object.
		addTable.Dispose()
		searchTable.Dispose()
		'dispose the variables.
	End Sub

	Public Function Common_Move_Helper_IsValid() As Boolean
		Dim bReturn As Boolean = True
		' A TargetCategoryId of -1 means no group is selected yet; callers get False after the user is
		' warned.
		Dim bGroupCountUnset As Boolean = (TargetCategoryId = -1)
		If bGroupCountUnset = True Then
			MsgBox("Please Wait for the Input Value to Import an Existing Record From The Databases with Function Selection Box Before Adding a Function to the Named Collection Function_Name", _
			 MsgBoxStyle.OkOnly, Nothing)
			bReturn = False
		End If
		Return bReturn
	End Function
#End Region
#Region "FunctionImport_Process"
	Public Sub FunctionImport_Process_Initialize()
		FunctionImport_Process_Fill()
	End Sub
	''' <summary>
	''' This procedure loads the FunctionImport data.
	''' </summary> 
	''' <remarks></remarks>
	Public Sub FunctionImport_Process_Fill()
		Dim sSqlCommand2 = "SELECT * FROM tFunctionImport_Interface2"

		Db_Data_Execute(AssemblyResolver.ComposeText(8, 2L, 1261713311), sSqlCommand2)

		If (Database.ResultTable.Rows.Count > 0) Then
		End If
	End Sub

	Public Sub FunctionImport_Process_Save()
		Dim sSqlCommand3 As String
		Db_Data_Execute(AssemblyResolver.ComposeText(3, 14L, 1261713338), sSqlCommand3)
	End Sub

#End Region
End Class
End Namespace
