' A Friend module of thin generic wrappers, each passing its first arguments straight to one
' WinForms, LINQ to XML, XPath, HTTP, reflection, file or Hashtable member and returning that
' member's result. A few wrappers (ToBooleanValue, ConfigureHttpRequest, SetCellStyles,
' CompareObjects, FileExists and CombineObjects) choose their operation by XORing the two trailing
' key arguments and subtracting a fixed base. The module holds no state of its own apart from the
' settings instance it exposes. Any state that callers share is kept in SharedState.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Xml.XPath
Imports Microsoft.VisualBasic.CompilerServices

Namespace Support
    ''' <summary>
    ''' Module members can already be called without the module name. HideModuleName also keeps the
    ''' module name out of IntelliSense lists, so the helpers appear as global functions.
    ''' </summary>
    <HideModuleName()>
    Friend Module ApplicationHelpers

        ''' <summary>
        ''' This returns the one shared MySettings.Default instance, so every caller reads and
        ''' writes the same settings object.
        ''' </summary>
        <Global.System.ComponentModel.Design.HelpKeyword("My.Settings")>
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property

        Friend Sub ConfigureTextRendering(value As Boolean, key1 As Short, key2 As Short)
            ' SetCompatibleTextRenderingDefault throws InvalidOperationException once the
            ' application has created its first window. Call this before any form is shown.
            Application.SetCompatibleTextRenderingDefault(value)
        End Sub

        Friend Function GetElementValue(Of T0 As XElement)(element As T0, key1 As Char, key2 As Char) As String
            Return element.Value
        End Function

        ''' <summary>
        ''' With selector 3, CBool converts Nothing to False, but a value that cannot be converted,
        ''' such as non-numeric text, throws InvalidCastException.
        ''' </summary>
        Friend Function ToBooleanValue(Of T0)(value As T0, key1 As Char, key2 As Char) As Boolean
            ' The selector is (key2 Xor key1) minus 115, so only XOR results 115 to 118 pick a test. For
            ' example, an XOR of 117 gives 2 and runs IsNumeric. Any other pair returns False.
            Select Case (AscW(key2) Xor AscW(key1)) - 115
                Case 0
                    Return IsNothing(value)
                Case 1
                    Return IsDBNull(value)
                Case 2
                    Return IsNumeric(value)
                Case 3
                    Return CBool(CObj(value))
                Case Else
                    Return False
            End Select
        End Function

        Friend Function GetCharAt(Of T0 As Class)(text As T0, index As Integer, key1 As Char, key2 As Char) As Char
            ' If text is not a String, the DirectCast throws InvalidCastException. An index
            ' outside the string throws IndexOutOfRangeException.
            Return DirectCast(CObj(text), String)(index)
        End Function

        Friend Function SplitString(Of T0 As Class)(text As T0, separators As Char(), key1 As Integer, key2 As Short) As String()
            ' Adjacent separators produce empty entries. For example, "a,,b" split on ',' gives
            ' "a", "" and "b". An empty or Nothing separator array splits on white space.
            Return DirectCast(CObj(text), String).Split(separators)
        End Function

        Friend Sub SetTextBoxText(Of T0 As TextBox, T1 As Class)(textBox As T0, value As T1, key1 As Short, key2 As Short)
            textBox.Text = DirectCast(CObj(value), String)
        End Sub

        Friend Function GetCheckState(Of T0 As CheckBox)(checkBox As T0, key1 As Short, key2 As Char) As CheckState
            Return checkBox.CheckState
        End Function

        Friend Function GetAttributeValue(Of T0 As XAttribute)(attribute As T0, key1 As Short, key2 As Integer) As String
            ' The explicit XAttribute-to-String conversion returns the attribute's Value, and
            ' returns Nothing when the attribute is Nothing.
            Return CStr(CType(attribute, XAttribute))
        End Function

        Friend Function GetNextAttribute(Of T0 As XAttribute)(attribute As T0, key1 As Short, key2 As Integer) As XAttribute
            ' This returns Nothing at the last attribute. Callers can use it with GetAttributeName
            ' and GetAttributeValue to walk an element's attributes until Nothing is reached.
            Return attribute.NextAttribute
        End Function

        Friend Function GetAttributeName(Of T0 As XAttribute)(attribute As T0, key1 As Char, key2 As Integer) As XName
            Return attribute.Name
        End Function

        Friend Function HashtableContainsKey(Of T0, T1 As Hashtable)(table As T1, entryKey As T0, key1 As Char, key2 As Char) As Boolean
            ' A Nothing entryKey throws ArgumentNullException. Use this check before
            ' AddToHashtable, which fails on duplicate keys.
            Return table.ContainsKey(entryKey)
        End Function

        Friend Sub AddToHashtable(Of T0 As Hashtable, T1, T2)(table As T0, entryKey As T1, entryValue As T2, key1 As Short, key2 As Integer)
            ' Hashtable.Add throws ArgumentException if the key is already present.
            table.Add(entryKey, entryValue)
        End Sub

        Friend Function EncodeToBytes(Of T0 As Class, T1 As Encoding)(encoding As T1, text As T0, key1 As Integer, key2 As Char) As Byte()
            Return encoding.GetBytes(DirectCast(CObj(text), String))
        End Function

        Friend Function CreateWebRequest(Of T0 As Class)(address As T0, key1 As Char, key2 As Integer) As WebRequest
            ' WebRequest.Create chooses the request class from the URI scheme. An http or https
            ' address yields an HttpWebRequest, which the caller must cast before passing it to
            ' ConfigureHttpRequest. A malformed address throws UriFormatException.
            Return WebRequest.Create(DirectCast(CObj(address), String))
        End Function

        Friend Sub ConfigureHttpRequest(Of T0 As Class, T1 As HttpWebRequest)(request As T1, value As T0, key1 As Char, key2 As Integer)
            ' The selector is (key2 Xor key1) minus 113, so only 113 to 116 set a header or the method.
            ' For example, 114 gives 1 and sets UserAgent. Any other value leaves the request
            ' unchanged.
            Select Case (key2 Xor AscW(key1)) - 113
                Case 0
                    request.Accept = DirectCast(CObj(value), String)
                Case 1
                    request.UserAgent = DirectCast(CObj(value), String)
                Case 2
                    ' Method is GET until this case sets it. GetRequestMethod reads the current
                    ' value back.
                    request.Method = DirectCast(CObj(value), String)
                Case 3
                    request.ContentType = DirectCast(CObj(value), String)
            End Select
        End Sub

        Friend Function GetRequestMethod(Of T0 As HttpWebRequest)(request As T0, key1 As Char, key2 As Char) As String
            Return request.Method
        End Function

        Friend Sub SetComboBoxStyle(Of T0 As ComboBox)(comboBox As T0, value As ComboBoxStyle, key1 As Short, key2 As Integer)
            comboBox.DropDownStyle = value
        End Sub

        Friend Function GetControlCollection(Of T0 As Control)(control As T0, key1 As Char, key2 As Short) As Control.ControlCollection
            Return control.Controls
        End Function

        Friend Sub SetSelectedTabIndex(Of T0 As TabControl)(tabControl As T0, index As Integer, key1 As Integer, key2 As Short)
            tabControl.SelectedIndex = index
        End Sub

        Friend Sub SetControlPadding(Of T0 As Control)(control As T0, value As Padding, key1 As Char, key2 As Integer)
            control.Padding = value
        End Sub

        Friend Sub SetTabPageIndex(Of T0 As TabPage)(tabPage As T0, index As Integer, key1 As Short, key2 As Integer)
            tabPage.TabIndex = index
        End Sub

        Friend Function GetCurrentFolder(key1 As Char, key2 As Char) As String
            ' This is the process-wide working directory, which can differ from the folder that
            ' holds the executable.
            Return Directory.GetCurrentDirectory()
        End Function

        Friend Function GetRequestingAssembly(Of T0 As ResolveEventArgs)(e As T0, key1 As Integer, key2 As Char) As Assembly
            ' RequestingAssembly can be Nothing, so callers must check it before reading resources
            ' from it.
            Return e.RequestingAssembly
        End Function

        Friend Function GetManifestResources(Of T0 As Assembly)(assembly As T0, key1 As Integer, key2 As Short) As String()
            ' This returns an empty array when the assembly embeds no resources.
            Return assembly.GetManifestResourceNames()
        End Function

        Friend Sub SetCellStyles(Of T0 As DataGridViewCellStyle, T1 As DataGridView)(grid As T1, style As T0, key1 As Integer, key2 As Char)
            ' The selector is (key1 Xor key2) minus 62, so only 62 to 64 assign a style. For example, 63
            ' sets DefaultCellStyle. Other values leave the grid unchanged.
            Select Case (key1 Xor AscW(key2)) - 62
                Case 0
                    grid.ColumnHeadersDefaultCellStyle = style
                Case 1
                    grid.DefaultCellStyle = style
                Case 2
                    grid.RowHeadersDefaultCellStyle = style
            End Select
        End Sub

        Friend Sub SetBackgroundImageLayout(Of T0 As Control)(control As T0, value As ImageLayout, key1 As Integer, key2 As Integer)
            control.BackgroundImageLayout = value
        End Sub

        ''' <summary>
        ''' Here the selector's Case Else returns textCompare itself. For example, an XOR of 29
        ''' gives -1, so the result is True whenever textCompare is True.
        ''' </summary>
        Friend Function CompareObjects(Of T0, T1)(left As T1, right As T0, textCompare As Boolean, key1 As Char, key2 As Char) As Boolean
            ' The selector is (key2 Xor key1) minus 30: 30 tests equality, 31 tests greater and 32 tests
            ' greater-or-equal. textCompare turns on case-insensitive text comparison.
            Select Case (AscW(key2) Xor AscW(key1)) - 30
                Case 0
                    Return Operators.ConditionalCompareObjectEqual(left, right, textCompare)
                Case 1
                    Return Operators.ConditionalCompareObjectGreater(left, right, textCompare)
                Case 2
                    Return Operators.ConditionalCompareObjectGreaterEqual(left, right, textCompare)
                Case Else
                    Return textCompare
            End Select
        End Function

        Friend Function GetComboBoxItems(Of T0 As ComboBox)(comboBox As T0, key1 As Integer, key2 As Char) As ComboBox.ObjectCollection
            Return comboBox.Items
        End Function

        Friend Sub SetComboBoxText(Of T0 As Class, T1 As ComboBox)(comboBox As T1, value As T0, key1 As Short, key2 As Char)
            comboBox.Text = DirectCast(CObj(value), String)
        End Sub

        Friend Function ShowDialogResult(Of T0 As CommonDialog)(dialog As T0, key1 As Char, key2 As Integer) As DialogResult
            ' ShowDialog blocks the caller until the dialog closes. It returns DialogResult.OK or
            ' DialogResult.Cancel.
            Return dialog.ShowDialog()
        End Function

        Friend Function GetFormText(Of T0 As Form)(form As T0, key1 As Char, key2 As Short) As String
            Return form.Text
        End Function

        Friend Sub SetDataSource(Of T0 As DataGridView, T1)(grid As T0, value As T1, key1 As Char, key2 As Integer)
            grid.DataSource = value
        End Sub

        Friend Function GetCellAt(Of T0 As DataGridViewCellCollection)(cells As T0, index As Integer, key1 As Integer, key2 As Char) As DataGridViewCell
            ' An index outside the row's cells throws ArgumentOutOfRangeException.
            Return cells.Item(index)
        End Function

        ''' <summary>
        ''' For example, key1 = 70 and key2 = 1 give an XOR of 71, so the selector is 0 and the
        ''' File.Exists branch runs. File.Exists returns False, not an exception, for Nothing, empty
        ''' or invalid paths.
        ''' </summary>
        Friend Function FileExists(Of T0 As Class)(path As T0, key1 As Integer, key2 As Short) As Boolean
            ' The selector is (key1 Xor key2) minus 71. Case 1 parses the string with CBool, so any text
            ' other than a Boolean literal or number throws InvalidCastException.
            Select Case (key1 Xor key2) - 71
                Case 0
                    Return File.Exists(DirectCast(CObj(path), String))
                Case 1
                    Return CBool(DirectCast(CObj(path), String))
                Case Else
                    Return False
            End Select
        End Function

        Friend Function SelectNodes(Of T0 As Class, T1 As XPathNavigator)(navigator As T1, xpath As T0, key1 As Short, key2 As Char) As XPathNodeIterator
            ' An invalid XPath expression throws XPathException. The iterator that comes back
            ' starts before the first node, so call MoveNext before GetCurrentNavigator.
            Return navigator.Select(DirectCast(CObj(xpath), String))
        End Function

        Friend Function GetCurrentNavigator(Of T0 As XPathNodeIterator)(iterator As T0, key1 As Integer, key2 As Char) As XPathNavigator
            Return iterator.Current
        End Function

        Friend Sub SelectTabPage(Of T0 As TabControl, T1 As Class)(tabControl As T0, tabName As T1, key1 As Char, key2 As Short)
            tabControl.SelectTab(DirectCast(CObj(tabName), String))
        End Sub

        Friend Function GetBandIndex(Of T0 As DataGridViewBand)(band As T0, key1 As Short, key2 As Integer) As Integer
            Return band.Index
        End Function

        Friend Sub SetFirstDisplayedRow(Of T0 As DataGridView)(grid As T0, index As Integer, key1 As Char, key2 As Integer)
            ' The index must refer to a visible row, otherwise the setter throws
            ' ArgumentOutOfRangeException.
            grid.FirstDisplayedScrollingRowIndex = index
        End Sub

        ''' <summary>
        ''' For example, "a" combined with 1 under selector 0 gives "a1". Under selector 1, 6 and 3
        ''' give the bitwise result 2, while two Booleans give a logical And.
        ''' </summary>
        Friend Function CombineObjects(Of T0, T1)(left As T0, right As T1, key1 As Char, key2 As Char) As Object
            ' The selector is (key2 Xor key1) minus 118. A result of 0 applies late-bound &
            ' concatenation and 1 applies And. Any other value returns Nothing.
            Select Case (AscW(key2) Xor AscW(key1)) - 118
                Case 0
                    Return CObj(left) & CObj(right)
                Case 1
                    Return CObj(left) And CObj(right)
                Case Else
                    Return Nothing
            End Select
        End Function

        Friend Function GetSubstring(Of T0 As Class)(text As T0, start As Integer, length As Integer, key1 As Integer, key2 As Char) As String
            ' For example, "keyword" with start 3 and length 4 gives "word". A range past the end
            ' throws.
            Return DirectCast(CObj(text), String).Substring(start, length)
        End Function

        Friend Sub DisposeComponent(Of T0 As MarshalByValueComponent)(component As T0, key1 As Integer, key2 As Char)
            ' Dispose releases the component and raises its Disposed event. Do not use the
            ' component after this call.
            component.Dispose()
        End Sub

        Friend Function GetElementText(Of T0)(element As T0, key1 As Char, key2 As Integer) As String
            ' If element is not an HtmlElement, the DirectCast throws InvalidCastException.
            Return DirectCast(CObj(element), HtmlElement).InnerText
        End Function

        ''' <summary>
        ''' SharedState holds two check boxes and a caption. Holders of the same instance see each
        ''' other's assignments. Its parameterless constructor leaves all three fields Nothing until
        ''' a caller sets them.
        ''' </summary>
        Friend NotInheritable Class SharedState
            Friend LeftCheckBox As CheckBox
            Friend RightCheckBox As CheckBox
            Friend Caption As String

            Friend Sub New()
            End Sub
        End Class

    End Module
End Namespace
