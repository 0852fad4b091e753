' Harvests candidate URLs from the page loaded in the form's browser control and passes new ones
' to table-insert methods. The link walk reads an attribute of each anchor. It can filter or trim
' that text using the '|'-separated interface value. Then, depending on _state.ResearchCommand, it
' cleans the text, drops duplicates and addresses that Url_Helper_IsUrlAvailable accepts, and
' inserts the rest into one of two tables. The regex method scans the body HTML instead and
' applies its own validity, exclude-list and duplicate checks. Both read GetBrowser().Document
' when called, so they see whatever page is loaded at that moment.
Imports System.Text.RegularExpressions
Imports Support

Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

#Region "Initializations"
#Region "Variables"
#End Region
#End Region

#Region "Functions"
    ''' <summary>
    ''' Walks every link in the browser's current page. The engine held in _state.ResearchCommand decides
    ''' how each link is trimmed, whether it is kept, and where it goes.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_GetLinks()
        Dim arrUrl As String()
        Dim reResult As Boolean
        Dim bln_ActiveGetUrl As Boolean
        Dim bln_CompareResult As Boolean
        Dim str_Clean As String
        Dim str_A As String
        Dim str_Url As String
        Dim int_cycle As Integer
        Dim ln_LenUrl As Long
        Dim ln_LenLink As Long

        ' Sets which CompareText result rejects a link in the single-filter test below: True for
        ' these two commands, False for the other filtering commands.
        If _state.ResearchCommand = AssemblyResolver.ComposeText(6, 10L, 1261699579) Or _state.ResearchCommand = AssemblyResolver.ComposeText(1, 12L, 1261699472) Then
            bln_CompareResult = True
        Else
            bln_CompareResult = False
        End If

        bln_ActiveGetUrl = False
        ' The interface value is split on '|'. One piece acts as a filter text and two pieces act
        ' as start and end markers for trimming. With three or more pieces, links are neither
        ' filtered nor trimmed.
        arrUrl = UrlResearch_Interface_cmbValue2UrlResearch_Get().Split("|"c)

        For int_cycle = 0 To GetBrowser().Document.Links.Count - 1
            str_A = AssemblyResolver.NormalizeText(GetBrowser().Document.Links(int_cycle).GetAttribute(AssemblyResolver.ComposeText(2, 4L, 1261701689)), 752, 678).Replace(AssemblyResolver.ComposeText(1, 13L, 1261713335), AssemblyResolver.ComposeText(5, 0L, 1261713081))
            AssemblyResolver.NormalizeText(str_A, 259, 342)
            ' Each link starts out kept, and only the single-filter branch below can reject it.
            reResult = True

            If _state.ResearchCommand = AssemblyResolver.ComposeText(1, 3L, 1261699401) Then
                reResult = True
            ElseIf _state.ResearchCommand = AssemblyResolver.ComposeText(3, 8L, 1261699422) Or _state.ResearchCommand = AssemblyResolver.ComposeText(0, 0L, 1261699514) Or _state.ResearchCommand = AssemblyResolver.ComposeText(4, 15L, 1261699488) Or _state.ResearchCommand = AssemblyResolver.ComposeText(0, 14L, 1261699581) Or _state.ResearchCommand = AssemblyResolver.ComposeText(4, 1L, 1261699477) Then
                If arrUrl.Length = 1 Then
                    ' A rejected link leaves reResult False, which skips the inner-HTML
                    ' substitution and all insertion further down. In a kept link, the filter text
                    ' is replaced inside the address.
                    If AssemblyResolver.CompareText(str_A, arrUrl(0), ChrW(457), 424) = bln_CompareResult Then
                        reResult = False
                    Else
                        str_A = str_A.Replace(arrUrl(0), AssemblyResolver.ComposeText(4, 11L, 1261713080))
                    End If
                ElseIf arrUrl.Length = 2 Then
                    ' An empty start marker makes trimming begin at index 0, so only the end
                    ' marker matters. For example, the value '|&' applied to 'abc&x' gives an end
                    ' index of 3 and the result 'abc'.
                    If arrUrl(0).Length > 0 Then
                        ln_LenUrl = str_A.IndexOf(arrUrl(0))
                    Else
                        ln_LenUrl = 0
                    End If
                    ln_LenLink = If(ln_LenUrl > -1, str_A.IndexOf(arrUrl(1), CInt(ln_LenUrl + arrUrl(0).Length)), -1)

                    ' The end marker is looked for after the start marker, so Substring gets a
                    ' length of 0 or more. For example, a 3-char start marker at index 5 and an end
                    ' marker at 20 give Substring(8, 12). If either marker is missing, the link is
                    ' kept untrimmed.
                    If ln_LenUrl > -1 And ln_LenLink > -1 Then
                        reResult = True
                        str_A = str_A.Substring(CInt(ln_LenUrl + arrUrl(0).Length), CInt(ln_LenLink - ln_LenUrl - arrUrl(0).Length))
                    End If
                End If

                ' For these two commands, the trimmed address is replaced by the anchor's inner
                ' HTML plus a composed suffix.
                If reResult Then
                    If _state.ResearchCommand = AssemblyResolver.ComposeText(8, 12L, 1261699506) Or _state.ResearchCommand = AssemblyResolver.ComposeText(4, 15L, 1261699577) Then
                        str_A = GetBrowser().Document.Links(int_cycle).InnerHtml & AssemblyResolver.ComposeText(4, 8L, 1261713080)
                        AssemblyResolver.NormalizeText(str_A, 999, 946)
                    End If
                End If
            End If

            ' This replacement runs for every link, whatever the command and whether or not the
            ' link was rejected.
            str_A = str_A.Replace(AssemblyResolver.ComposeText(4, 11L, 1261713330), AssemblyResolver.ComposeText(0, 15L, 1261713084))

            If reResult Then
                If _state.ResearchCommand = AssemblyResolver.ComposeText(7, 9L, 1261699407) Or _state.ResearchCommand = AssemblyResolver.ComposeText(4, 8L, 1261699417) Or _state.ResearchCommand = AssemblyResolver.ComposeText(2, 12L, 1261699512) Or _state.ResearchCommand = AssemblyResolver.ComposeText(4, 9L, 1261699488) Or _state.ResearchCommand = AssemblyResolver.ComposeText(1, 1L, 1261699580) Or _state.ResearchCommand = AssemblyResolver.ComposeText(1, 5L, 1261699472) Then
                    str_Clean = UrlResearch_GetSearchEngineResults_Process_Clean(str_A)
                    str_Url = str_Clean
                    bln_ActiveGetUrl = False

                    ' Validity is tested on the uncleaned text, while the duplicate checks use the
                    ' cleaned one. A link goes forward only if it is valid, is absent from both
                    ' the results and the URL list, and Url_Helper_IsUrlAvailable returns False
                    ' for it.
                    If UrlResearch_GetSearchEngineResults_Process_IsValid(str_A) Then
                        If Not UrlResearch_GetSearchEngineResults_Process_IsAvailableInResults(str_Clean) And Not UrlResearch_GetSearchEngineResults_Process_IsAvailableInUrl(str_Clean) Then
                            If Not Url_Helper_IsUrlAvailable(str_Url) Then
                                bln_ActiveGetUrl = True
                            End If
                        End If
                    End If

                    ' When the base option is checked, the candidate is reduced with
                    ' ExtractKeyword and only the duplicate checks are rerun. Validity and
                    ' availability are not rechecked for this shorter form.
                    If bln_ActiveGetUrl And UrlResearch_Interface_chkBase_Get() Then
                        str_Url = TextResources.ExtractKeyword(str_Clean)
                        bln_ActiveGetUrl = False
                        If Not UrlResearch_GetSearchEngineResults_Process_IsAvailableInResults(str_Url) And Not UrlResearch_GetSearchEngineResults_Process_IsAvailableInUrl(str_Url) Then
                            bln_ActiveGetUrl = True
                        End If
                    End If

                    ' One command writes to the plain results table and five others write to the
                    ' scrape table. Any other command in the outer list inserts nothing.
                    If bln_ActiveGetUrl Then
                        If _state.ResearchCommand = AssemblyResolver.ComposeText(1, 2L, 1261699401) Then
                            UrlResearch_GetSearchEngineResults_Process_InsertToTable(str_Url)
                        ElseIf _state.ResearchCommand = AssemblyResolver.ComposeText(5, 9L, 1261699416) Or _state.ResearchCommand = AssemblyResolver.ComposeText(5, 1L, 1261699489) Or _state.ResearchCommand = AssemblyResolver.ComposeText(5, 1L, 1261699519) Or _state.ResearchCommand = AssemblyResolver.ComposeText(1, 10L, 1261699472) Or _state.ResearchCommand = AssemblyResolver.ComposeText(1, 8L, 1261699580) Then
                            UrlResearch_GetSearchEngineResults_Process_InsertToTableScrape(str_Url)
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works on the body's raw markup rather than Document.Links, so the results depend only on
    ''' what the composed pattern matches.
    ''' </summary>
    Public Sub UrlResearch_GetSearchEngineResults_Process_GetLinksRegExGoogle()
        Dim str_Html As String = GetBrowser().Document.Body.InnerHtml
        Dim str_Pattern As String = AssemblyResolver.ComposeText(8, 7L, 1261701644)
        Dim email_regex As New Regex(str_Pattern)
        Dim matches As MatchCollection = email_regex.Matches(str_Html)

        If matches.Count > 0 Then
            For Each m As Match In matches
                ' Each match is rewritten, cleaned, reduced with ExtractKeyword and rewritten
                ' again before testing, so every check and the insert see the final str_Url.
                Dim str_A As String = m.Value.Replace(AssemblyResolver.ComposeText(6, 4L, 1261701731), AssemblyResolver.ComposeText(2, 1L, 1261713086))
                str_A = UrlResearch_GetSearchEngineResults_Process_Clean(str_A)
                Dim str_Url As String = TextResources.ExtractKeyword(str_A)
                str_Url = str_Url.Replace(AssemblyResolver.ComposeText(4, 7L, 1261713330), AssemblyResolver.ComposeText(1, 6L, 1261713085))

                ' A match is inserted only when its raw value fails CompareText against a composed
                ' text, the reduced URL is valid, and it is in neither the exclude list nor the
                ' results. Unlike the link walk, this method does not consult the URL list or
                ' availability.
                If Not AssemblyResolver.CompareText(m.Value, AssemblyResolver.ComposeText(6, 7L, 1261701740), ChrW(378), 283) And UrlResearch_GetSearchEngineResults_Process_IsValid(str_Url) And Not UrlResearch_GetSearchEngineResults_Process_IsAvailableInResultsInExcludeList(str_Url) And Not UrlResearch_GetSearchEngineResults_Process_IsAvailableInResults(str_Url) Then
                    UrlResearch_GetSearchEngineResults_Process_InsertToTable(str_Url)
                End If
            Next
        End If
    End Sub
#End Region
End Class
End Namespace
