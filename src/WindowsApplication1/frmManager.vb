' Runs a fixed startup sequence when the form loads, then routes user events to bookmark and
' category routines. FormLoad first assigns CurrentFilter and initializes text resources. It then
' calls the Initialize, Open, Process and Fill steps in a set order. App_Process_Initialize reads
' _state to decide the window title. The handlers turn a checkbox change and two button clicks
' into bookmark updates and category navigation.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Web


Namespace WindowsApplication1
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form
#Region "Property"
#Region "Global"
    Private Shared weakReferences As List(Of WeakReference)
    Private DetailsPage As TabPage
    Private WithEvents enabledCheckBox As CheckBox
    Friend WithEvents BookmarkCheckBox As CheckBox
    Friend WithEvents CurrentCategoryLabel As Label
    Friend WithEvents KeywordComboBox As ComboBox
    Friend WithEvents SettingsLinkLabel As LinkLabel
    Friend WithEvents ApplyButton As Button
    Friend WithEvents PreviewBrowser As WebBrowser
    Friend WithEvents ActiveCheckBox2 As CheckBox
    Friend WithEvents LanguageComboBox As ComboBox
    Friend WithEvents RegionComboBox2 As ComboBox
    Friend WithEvents CategoryComboBox2 As ComboBox
    Friend WithEvents ProcessLinkLabel As LinkLabel
    Friend WithEvents ResearchLinkLabel As LinkLabel
    Friend WithEvents HeaderLabel2 As Label
    Private CurrentFilter As String
    Private _state As Global.Support.TextCodec.FormState
#End Region
#Region "Method"
    ''' <summary>
    ''' Steps run strictly in sequence. Each data Initialize call comes before its Open call, and
    ''' the Open calls come before the Country and Category Process initializers.
    ''' </summary>
    Private Sub FormLoad(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' CurrentFilter is assigned before any other startup step, so every routine called below
        ' sees it already set.
        CurrentFilter = Global.Support.AssemblyResolver.ComposeText(0, 9L, 1261708941)
        Global.Support.TextResources.Initialize()

        App_Process_Initialize()
        Category_Data_Initialize()
        Country_Data_Initialize()

        Country_Data_Open()
        Category_Data_Open()
        Country_Process_Initialize()
        Category_Process_Initialize()
        KeywordType_Process_Initialize()

        Keyword_Process_Initialize()
        Url_Process_Initialize()

        UrlResearch_Process_Initialize()
        OutputInput_Process_Initialize()
        Bookmark_Process_Initialize()

        Setting_Process_Initialize()
        SettingList_Process_Initialize()
        Category_Process_Fill()
        Links_Process_Initialize()
        Ad_Process_Initialize()


    End Sub


    ''' <summary>
    ''' Sets the title only when _state.Language equals "English"; for any other value the title
    ''' stays as it was.
    ''' </summary>
    Public Sub App_Process_Initialize()
        If _state.Language = "English" Then
            Me.Text = Global.Support.AssemblyResolver.ComposeText(4, 5L, 1261708959)
        End If
    End Sub

#End Region
#End Region

    ''' <summary>
    ''' Although this handles enabledCheckBox, it delegates to the bookmark checked-state update.
    ''' </summary>
    Private Sub HandleBookmarkCheckedChanged(sender As System.Object, e As System.EventArgs) Handles enabledCheckBox.CheckedChanged
        Bookmark_Process_UpdateCheckedChanged()
    End Sub


    Private Sub HandleBookmarkSet(sender As System.Object, e As System.EventArgs) Handles CommitButton.Click
        Bookmark_Process_SetBookmark()
    End Sub

    ''' <summary>
    ''' Navigates to the category read from the current-category label, then refills the category
    ''' view.
    ''' </summary>
    Private Sub HandleCategoryGoTo(sender As System.Object, e As System.EventArgs) Handles SecondaryButton.Click
        Category_Process_GoToCategory(Bookmark_Interface_lblCurrentCategory_Get())
        Category_Process_Fill()
    End Sub


End Class

End Namespace
