Imports Mono.Data.Sqlite
Imports System.io
imports system.Text.RegularExpressions


Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits Form


    ''' <summary>
    ''' Runs two passes over a single freshly opened connection: first the keyword rows in
    ''' ReportTable, then the URL rows in ReportResultTable. For each row a helper lookup chooses
    ''' which of two statements is built and passed to Db_Data_Execute. The loop counters are the
    ''' shared fields _state.KeywordIndex and _state.UrlIndex, because the helpers read the current
    ''' row through those fields rather than through a parameter.
    ''' </summary>
    Public Sub FunctionImport_Process_Import()
        Dim sql As String
        Dim text1 As String
        Dim text2 As String
        Dim text3 As String
        Dim text4 As String
        Dim text5 As String
        ' An open connection is closed first because Open on a connection that is already open
        ' throws, so the Open call below always starts from the closed state.
        If Support.Database.Connection.State = ConnectionState.Open Then
            Support.Database.Connection.Close()
        End If
        Support.Database.Connection.Open()
        ' Both passes use this same connection: the search command here, and ReportCommand in the
        ' second pass.
        _state.SearchCommand.Connection = Support.Database.Connection
        sql = "select distinct keyword from tblSearchTermURLs"
        _state.SearchCommand.CommandText = sql
        ReportAdapter.SelectCommand = _state.SearchCommand
        ' ExecuteNonQuery runs the select once on its own. Fill then runs it again and appends the
        ' rows it returns to ReportTable.
        ReportAdapter.SelectCommand.ExecuteNonQuery()
        ReportAdapter.Fill(ReportTable)
        ' Clear removes the rows from the distinct-keyword query but keeps the table's columns, so
        ' the next Fill adds its rows to the same schema.
        ReportTable.Clear()

        sql = ""
        _state.SearchCommand.CommandText = sql
        ReportAdapter.SelectCommand = _state.SearchCommand
        ReportAdapter.SelectCommand.ExecuteNonQuery()
        ReportAdapter.Fill(ReportTable)
        ' With zero rows the loop body never runs. Each pass sets _state.KeywordIndex, so
        ' FunctionImport_Helper_IsKeywordAvailable checks the same row that is read here.
        For _state.KeywordIndex = 0 To ReportTable.Rows.Count - 1
            ' A null cell becomes an empty string before it is quoted; any other value goes
            ' through CStr.
            If IsDBNull(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) Then
                text1 = ""
            Else
                text1 = CStr(ReportTable.Rows(CInt(_state.KeywordIndex)).Item(""))
            End If
            If IsDBNull(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) Then
                text2 = ""
            Else
                text2 = CStr(ReportTable.Rows(CInt(_state.KeywordIndex)).Item(""))
            End If
            If IsDBNull(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) Then
                text3 = ""
            Else
                text3 = CStr(ReportTable.Rows(CInt(_state.KeywordIndex)).Item(""))
            End If
            ' False means the helper's lookup returned no row. The first statement is then built.
            ' Otherwise the second statement is built from a different arrangement of the same
            ' cells.
            If FunctionImport_Helper_IsKeywordAvailable() = False Then
                sql = CStr("" & QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & QuoteCellText(text1) & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & QuoteCellText(text2) & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & QuoteCellText(text3) & "")
                Db_Data_Execute("", sql)
            Else
                sql = CStr("" & QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & "" & QuoteCellText(text1) & "" & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & "" & QuoteCellText(text2) & "" & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & "" & QuoteCellText(text3) & "" & "" & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")) & "" & "" &
                    QuoteCellText(ReportTable.Rows(CInt(_state.KeywordIndex)).Item("")))
                Db_Data_Execute("", sql)
            End If
        Next

        sql = ""
        ' The second pass repeats the pattern with ReportCommand and _state.UrlAdapter, filling
        ' ReportResultTable.
        ReportCommand.Connection = Support.Database.Connection
        ReportCommand.CommandText = sql
        _state.UrlAdapter.SelectCommand = ReportCommand
        _state.UrlAdapter.SelectCommand.ExecuteNonQuery()
        _state.UrlAdapter.Fill(ReportResultTable)
        ' The shared field _state.UrlIndex lets FunctionImport_Helper_IsUrlAvailable read the row
        ' this iteration handles.
        For _state.UrlIndex = 0 To ReportResultTable.Rows.Count - 1
            If IsDBNull(ReportResultTable.Rows(CInt(_state.UrlIndex)).Item("")) Then
                text4 = ""
            Else
                text4 = CStr(ReportResultTable.Rows(CInt(_state.UrlIndex)).Item(""))
            End If
            If IsDBNull(ReportResultTable.Rows(CInt(_state.UrlIndex)).Item("")) Then
                text5 = ""
            Else
                text5 = ReportResultTable.Rows(CInt(_state.UrlIndex))("").ToString
            End If
            ' When no matching URL row is found, the row's cells are written into tblCustomUrls.
            ' Three of the cells are trimmed with ToString.Trim before quoting.
            If FunctionImport_Helper_IsUrlAvailable() = False Then
                sql = CStr("INSERT INTO  tblCustomUrls values(" & QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")) & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")) & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("").ToString.Trim) & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("").ToString.Trim) & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("").ToString.Trim) & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")) & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")) & "")
                Db_Data_Execute("", sql)
            Else
                ' When a matching row exists, the statement also takes text4 and text5, which are
                ' empty strings for null cells.
                sql = CStr("" & QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("").ToString.Trim) & "" & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("").ToString.Trim) & "" & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("").ToString.Trim) & "" & "" &
                    QuoteCellText(text4) & "" & "" & QuoteCellText(text5) & "" & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")) & "" & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")) & "" & "" & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")) & "" & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")) & "" & "" &
                    QuoteCellText(ReportResultTable.Rows(CInt(_state.UrlIndex))("")))
                Db_Data_Execute("", sql)
            End If
        Next
    End Sub
End Class
End Namespace
