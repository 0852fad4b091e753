Imports System.IO
Imports WindowsApplication1

' The manager window opens only behind the login, which is refused here, so each test connects the
' database as frmLogin does and creates the window itself.
Public Class ManagerTests
    ''' <summary>
    ''' Shows the window and pumps once so its load handlers run before the test looks at any
    ''' control.
    ''' </summary>
    Private Function Open() As frmManager
        Support.Database.BindCommandToConnection()
        Dim f As New frmManager()
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' The button's own tab page is selected first so the button sits on the shown page, then the
    ''' command text is set and the button is clicked.
    ''' </summary>
    Private Sub Choose(f As frmManager, combo As String, command As String, button As String)
        Dim page As TabPage = Find(Of Control)(f, button).Parent
        DirectCast(page.Parent, TabControl).SelectedTab = page
        Find(Of ComboBox)(f, combo).Text = command
        Find(Of Button)(f, button).PerformClick()
        Pump()
    End Sub

    <Fact>
    Public Sub WindowOpensAndLoadStopsAtTheFirstStepOnHiddenText()
        Run("", Sub()
                    Dim f = Open()
                    Dim tabs As TabControl = Find(Of TabControl)(f, "MainTabs")
                    ' Tab pages and grid columns are checked by name, so renaming any of these
                    ' designer controls breaks this test.
                    For Each page In {"SecondTab", "DetailTabPage", "resultsTab", "DetailsTab", "TabOutput", "OptionsTab"}
                        Assert.True(tabs.TabPages.ContainsKey(page), page)
                    Next
                    Dim grid As DataGridView = Find(Of DataGridView)(f, "ResultsGrid")
                    For Each column In {"DgvDataCol_Select", "DgvDataCol_url_url", "Run", "URL", "Selected", "URL_ID", "CheckBoxColumn"}
                        Assert.True(grid.Columns.Contains(column), column)
                    Next
                    ' Exactly one error is expected, and its stack trace must pass through
                    ' LoadUrlTypeData, the loader of the url type list.
                    Assert.Equal(1, Errors.Count)
                    Assert.True(Errors(0).StackTrace.Contains("LoadUrlTypeData"), Errors(0).ToString())
                    ' The steps after it did not run: the URL commands are still empty.
                    Assert.Equal(0, Find(Of ComboBox)(f, "FilterSelector").Items.Count)
                End Sub)
    End Sub

    <Fact>
    Public Sub CopyPutsTheOutputOnTheClipboardAndResetWritesValidated()
        Run("", Sub()
                    Dim f = Open()
                    Find(Of TabControl)(f, "MainTabs").SelectedTab = Find(Of TabPage)(f, "TabOutput")
                    ' The two lines are joined with vbCrLf, and the clipboard must hold exactly
                    ' that text after the copy.
                    Find(Of TextBox)(f, "ValueTextBox").Text = "http://a.example/" & vbCrLf & "http://b.example/"
                    Find(Of Button)(f, "CopyButton").PerformClick()
                    Assert.Equal("http://a.example/" & vbCrLf & "http://b.example/", Clipboard.GetText())
                    ' After the reset the value box holds only the word Validated with a period.
                    Find(Of Button)(f, "ResetButton").PerformClick()
                    Assert.Equal("Validated.", Find(Of TextBox)(f, "ValueTextBox").Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub LinksOpenTheirAddressesInTheBrowser()
        Run("", Sub()
                    Dim f = Open()
                    For Each name In {"ProcessLinkLabel", "ResearchLinkLabel"}
                        Dim link = Find(Of LinkLabel)(f, name)
                        ' LinkLabel.OnLinkClicked is not public, so it is called by reflection
                        ' with each label's first link to raise the click as a user would.
                        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                    Next
                    ' Polls up to 50 times with 100 milliseconds between tries, about five seconds
                    ' in all, until the log holds both lines.
                    For i As Integer = 1 To 50
                        If File.Exists("xdg-open.log") AndAlso File.ReadAllLines("xdg-open.log").Length = 2 Then Exit For
                        Threading.Thread.Sleep(100)
                    Next
                    ' The logged lines are sorted before comparing, so the order in which the two
                    ' links were opened does not matter.
                    Assert.Equal({"http://www.partner.example", "https://www.social.example/pages/app-talk/100000000000000"}, File.ReadAllLines("xdg-open.log").OrderBy(Function(l) l))
                End Sub)
    End Sub

    <Fact>
    Public Sub BrowsePutsTheChosenFileIntoThePathBox()
        Run("", Sub()
                    Dim f = Open()
                    ' FileToChoose is set before the click, and the path box must end up holding
                    ' this same full path.
                    FileToChoose = Path.Combine(Directory.GetCurrentDirectory(), "FB_DB.mdb")
                    Find(Of TabControl)(f, "MainTabs").SelectedTab = Find(Of TabPage)(f, "OptionsTab")
                    Find(Of Button)(f, "BrowseButton").PerformClick()
                    Pump()
                    Assert.Equal(FileToChoose, Find(Of TextBox)(f, "SearchTextBox2").Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub UrlCommandsThatNeedNoData()
        Run("", Sub()
                    Dim f = Open()
                    ' The three fields are filled first so the Clear command's effect on each one
                    ' can be seen.
                    Find(Of TextBox)(f, "SearchTextBox").Text = "http://a.example/"
                    Find(Of ComboBox)(f, "ListComboBox").Text = "note"
                    Find(Of ComboBox)(f, "ThemeSelector").Text = "Accepted"
                    Choose(f, "FilterSelector", "Clear", "OkButton")
                    Assert.Equal("", Find(Of TextBox)(f, "SearchTextBox").Text)
                    Assert.Equal("", Find(Of ComboBox)(f, "ListComboBox").Text)
                    Assert.Equal("", Find(Of ComboBox)(f, "ThemeSelector").Text)
                    ' Domain Whois and the Please select placeholder each raise one message,
                    ' checked together below in that order.
                    Choose(f, "ModeSelector", "Domain Whois", "ApplyButton3")
                    Choose(f, "PreviewSelector", "Please select...", "DeleteButton")
                    Assert.Equal({"Not currently implemented.", "Please select a command."}, Messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub KeywordCommandsClearAndAddKeyword()
        Run("", Sub()
                    Dim f = Open()
                    Find(Of TextBox)(f, "NameTextBox").Text = "red wool scarf"
                    Find(Of TextBox)(f, "SearchTextBox").Text = "note"
                    ' Clear on the keyword page empties both the name box and the search box.
                    Choose(f, "ExportComboBox", "Clear", "actionButton")
                    Assert.Equal("", Find(Of TextBox)(f, "NameTextBox").Text)
                    Assert.Equal("", Find(Of TextBox)(f, "SearchTextBox").Text)
                    ' Add Keyword is refused with a permission message and nothing else is shown.
                    Choose(f, "ExportComboBox", "Add Keyword", "actionButton")
                    Assert.Equal({"You do not have permission to add a new Keyword. Please see your supervisor for more information."}, Messages)
                End Sub)
    End Sub
End Class
