Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Xml.XPath
Imports Microsoft.VisualBasic.CompilerServices

Namespace Support
    ''' <summary>
    ''' Callers can use these members without the module name.
    ''' </summary>
    <HideModuleName()>
    Friend Module ApplicationHelpers

        <Global.System.ComponentModel.Design.HelpKeyword("My.Settings")>
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                ' All callers share this one default instance, so changes are seen everywhere.
                Return Global.My.MySettings.Default
            End Get
        End Property

        Friend Sub ConfigureTextRendering(v As Boolean, w As Short, x As Short)
            ' This must run before the first window is created, or Windows Forms throws
            ' InvalidOperationException.
            Application.SetCompatibleTextRenderingDefault(v)
        End Sub

        Friend Function GetElementValue(Of T0 As XElement)(v As T0, w As Char, x As Char) As String
            Return v.Value
        End Function

        Friend Function ToBooleanValue(Of T0)(v As T0, w As Char, x As Char) As Boolean
            ' The selector is (x Xor w) minus 115, so only XOR results 115 to 118 pick a test. For
            ' example, an XOR of 117 gives 2 and runs IsNumeric. Any other pair returns False.
            Select Case (AscW(x) Xor AscW(w)) - 115
                Case 0
                    Return IsNothing(v)
                Case 1
                    Return IsDBNull(v)
                Case 2
                    Return IsNumeric(v)
                Case 3
                    Return CBool(CObj(v))
                Case Else
                    Return False
            End Select
        End Function

        Friend Function GetCharAt(Of T0 As Class)(v As T0, w As Integer, x As Char, y As Char) As Char
            ' An index outside 0 to Length-1 throws IndexOutOfRangeException.
            Return DirectCast(CObj(v), String)(w)
        End Function

        Friend Function SplitString(Of T0 As Class)(v As T0, w As Char(), x As Integer, y As Short) As String()
            Return DirectCast(CObj(v), String).Split(w)
        End Function

        Friend Sub SetTextBoxText(Of T0 As TextBox, T1 As Class)(v As T0, w As T1, x As Short, y As Short)
            v.Text = DirectCast(CObj(w), String)
        End Sub

        Friend Function GetCheckState(Of T0 As CheckBox)(v As T0, w As Short, x As Char) As CheckState
            Return v.CheckState
        End Function

        Friend Function GetAttributeValue(Of T0 As XAttribute)(v As T0, w As Short, x As Integer) As String
            ' The explicit string conversion returns Nothing for a Nothing attribute, where
            ' reading .Value would throw.
            Return CStr(CType(v, XAttribute))
        End Function

        Friend Function GetNextAttribute(Of T0 As XAttribute)(v As T0, w As Short, x As Integer) As XAttribute
            Return v.NextAttribute
        End Function

        Friend Function GetAttributeName(Of T0 As XAttribute)(v As T0, w As Char, x As Integer) As XName
            Return v.Name
        End Function

        Friend Function HashtableContainsKey(Of T0, T1 As Hashtable)(v As T1, w As T0, x As Char, y As Char) As Boolean
            ' A Nothing key throws ArgumentNullException instead of returning False.
            Return v.ContainsKey(w)
        End Function

        Friend Sub AddToHashtable(Of T0 As Hashtable, T1, T2)(v As T0, w As T1, x As T2, y As Short, z As Integer)
            ' Adding a duplicate or Nothing key throws, so check with HashtableContainsKey first
            ' when duplicates are possible.
            v.Add(w, x)
        End Sub

        Friend Function EncodeToBytes(Of T0 As Class, T1 As Encoding)(v As T1, w As T0, x As Integer, y As Char) As Byte()
            Return v.GetBytes(DirectCast(CObj(w), String))
        End Function

        Friend Function CreateWebRequest(Of T0 As Class)(v As T0, w As Char, x As Integer) As WebRequest
            ' An http or https address yields an HttpWebRequest, which ConfigureHttpRequest
            ' requires.
            Return WebRequest.Create(DirectCast(CObj(v), String))
        End Function

        Friend Sub ConfigureHttpRequest(Of T0 As Class, T1 As HttpWebRequest)(v As T1, w As T0, x As Char, y As Integer)
            ' The selector is (y Xor x) minus 113, so only 113 to 116 set a header or the method.
            ' For example, 114 gives 1 and sets UserAgent. Any other value leaves the request
            ' unchanged.
            Select Case (y Xor AscW(x)) - 113
                Case 0
                    v.Accept = DirectCast(CObj(w), String)
                Case 1
                    v.UserAgent = DirectCast(CObj(w), String)
                Case 2
                    v.Method = DirectCast(CObj(w), String)
                Case 3
                    v.ContentType = DirectCast(CObj(w), String)
            End Select
        End Sub

        Friend Function GetRequestMethod(Of T0 As HttpWebRequest)(v As T0, w As Char, x As Char) As String
            Return v.Method
        End Function

        Friend Sub SetComboBoxStyle(Of T0 As ComboBox)(v As T0, w As ComboBoxStyle, x As Short, y As Integer)
            v.DropDownStyle = w
        End Sub

        Friend Function GetControlCollection(Of T0 As Control)(v As T0, w As Char, x As Short) As Control.ControlCollection
            Return v.Controls
        End Function

        Friend Sub SetSelectedTabIndex(Of T0 As TabControl)(v As T0, w As Integer, x As Integer, y As Short)
            v.SelectedIndex = w
        End Sub

        Friend Sub SetControlPadding(Of T0 As Control)(v As T0, w As Padding, x As Char, y As Integer)
            v.Padding = w
        End Sub

        Friend Sub SetTabPageIndex(Of T0 As TabPage)(v As T0, w As Integer, x As Short, y As Integer)
            v.TabIndex = w
        End Sub

        Friend Function GetCurrentFolder(v As Char, w As Char) As String
            Return Directory.GetCurrentDirectory()
        End Function

        Friend Function GetRequestingAssembly(Of T0 As ResolveEventArgs)(v As T0, w As Integer, x As Char) As Assembly
            ' This is Nothing when the runtime cannot tell which assembly asked.
            Return v.RequestingAssembly
        End Function

        Friend Function GetManifestResources(Of T0 As Assembly)(v As T0, w As Integer, x As Short) As String()
            Return v.GetManifestResourceNames()
        End Function

        Friend Sub SetCellStyles(Of T0 As DataGridViewCellStyle, T1 As DataGridView)(v As T1, w As T0, x As Integer, y As Char)
            ' The selector is (x Xor y) minus 62, so only 62 to 64 assign a style. For example, 63
            ' sets DefaultCellStyle. Other values leave the grid unchanged.
            Select Case (x Xor AscW(y)) - 62
                Case 0
                    v.ColumnHeadersDefaultCellStyle = w
                Case 1
                    v.DefaultCellStyle = w
                Case 2
                    v.RowHeadersDefaultCellStyle = w
            End Select
        End Sub

        Friend Sub SetBackgroundImageLayout(Of T0 As Control)(v As T0, w As ImageLayout, x As Integer, y As Integer)
            v.BackgroundImageLayout = w
        End Sub

        Friend Function CompareObjects(Of T0, T1)(v As T1, w As T0, x As Boolean, y As Char, z As Char) As Boolean
            ' The selector is (z Xor y) minus 30: 30 tests equality, 31 tests greater and 32 tests
            ' greater-or-equal. x turns on case-insensitive text comparison.
            Select Case (AscW(z) Xor AscW(y)) - 30
                Case 0
                    Return Operators.ConditionalCompareObjectEqual(v, w, x)
                Case 1
                    Return Operators.ConditionalCompareObjectGreater(v, w, x)
                Case 2
                    Return Operators.ConditionalCompareObjectGreaterEqual(v, w, x)
                Case Else
                    Return x
            End Select
        End Function

        Friend Function GetComboBoxItems(Of T0 As ComboBox)(v As T0, w As Integer, x As Char) As ComboBox.ObjectCollection
            Return v.Items
        End Function

        Friend Sub SetComboBoxText(Of T0 As Class, T1 As ComboBox)(v As T1, w As T0, x As Short, y As Char)
            v.Text = DirectCast(CObj(w), String)
        End Sub

        Friend Function ShowDialogResult(Of T0 As CommonDialog)(v As T0, w As Char, x As Integer) As DialogResult
            Return v.ShowDialog()
        End Function

        Friend Function GetFormText(Of T0 As Form)(v As T0, w As Char, x As Short) As String
            Return v.Text
        End Function

        Friend Sub SetDataSource(Of T0 As DataGridView, T1)(v As T0, w As T1, x As Char, y As Integer)
            v.DataSource = w
        End Sub

        Friend Function GetCellAt(Of T0 As DataGridViewCellCollection)(v As T0, w As Integer, x As Integer, y As Char) As DataGridViewCell
            Return v.Item(w)
        End Function

        Friend Function FileExists(Of T0 As Class)(v As T0, w As Integer, x As Short) As Boolean
            ' The selector is (w Xor x) minus 71. Case 1 parses the string with CBool, so any text
            ' other than a Boolean literal or number throws InvalidCastException.
            Select Case (w Xor x) - 71
                Case 0
                    Return File.Exists(DirectCast(CObj(v), String))
                Case 1
                    Return CBool(DirectCast(CObj(v), String))
                Case Else
                    Return False
            End Select
        End Function

        Friend Function SelectNodes(Of T0 As Class, T1 As XPathNavigator)(v As T1, w As T0, x As Short, y As Char) As XPathNodeIterator
            Return v.Select(DirectCast(CObj(w), String))
        End Function

        Friend Function GetCurrentNavigator(Of T0 As XPathNodeIterator)(v As T0, w As Integer, x As Char) As XPathNavigator
            ' Current is positioned only after MoveNext has returned True.
            Return v.Current
        End Function

        Friend Sub SelectTabPage(Of T0 As TabControl, T1 As Class)(v As T0, w As T1, x As Char, y As Short)
            v.SelectTab(DirectCast(CObj(w), String))
        End Sub

        Friend Function GetBandIndex(Of T0 As DataGridViewBand)(v As T0, w As Short, x As Integer) As Integer
            Return v.Index
        End Function

        Friend Sub SetFirstDisplayedRow(Of T0 As DataGridView)(v As T0, w As Integer, x As Char, y As Integer)
            ' The index must refer to an existing row, or ArgumentOutOfRangeException is thrown.
            v.FirstDisplayedScrollingRowIndex = w
        End Sub

        Friend Function CombineObjects(Of T0, T1)(v As T0, w As T1, x As Char, y As Char) As Object
            ' The selector is (y Xor x) minus 118. A result of 0 applies late-bound &
            ' concatenation and 1 applies And. Any other value returns Nothing.
            Select Case (AscW(y) Xor AscW(x)) - 118
                Case 0
                    Return CObj(v) & CObj(w)
                Case 1
                    Return CObj(v) And CObj(w)
                Case Else
                    Return Nothing
            End Select
        End Function

        Friend Function GetSubstring(Of T0 As Class)(v As T0, w As Integer, x As Integer, y As Integer, z As Char) As String
            ' w is the start and x is the length. For example, "keyword" with 3 and 4 gives
            ' "word". A range past the end throws.
            Return DirectCast(CObj(v), String).Substring(w, x)
        End Function

        Friend Sub DisposeComponent(Of T0 As MarshalByValueComponent)(v As T0, w As Integer, x As Char)
            v.Dispose()
        End Sub

        Friend Function GetElementText(Of T0)(v As T0, w As Char, x As Integer) As String
            Return DirectCast(CObj(v), HtmlElement).InnerText
        End Function

        Friend NotInheritable Class SharedState
            Friend LeftCheckBox As CheckBox
            Friend RightCheckBox As CheckBox
            Friend Caption As String

            Friend Sub New()
            End Sub
        End Class

    End Module
End Namespace
