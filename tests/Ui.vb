Imports System.IO
Imports System.Threading
Imports Mono.Data.Sqlite

' Runs a test's steps as the program runs them: on an STA thread, with its own FB_DB.mdb made
' from the shipped schema, and with each message box's text recorded and the box closed.
Module Ui
    Public Messages As New List(Of String)
    Public Errors As New List(Of Exception)
    ' The file a test picks in the next file dialog.
    Public FileToChoose As String

    Public Sub Run(ByVal sql As String, ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    NewDatabase(sql)
                                    AddHandler Application.ThreadException, AddressOf RecordError
                                    Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                    AddHandler timer.Tick, AddressOf CloseMessageBoxes
                                    timer.Start()
                                    body()
                                    timer.Stop()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    RemoveHandler Application.ThreadException, AddressOf RecordError
                                    For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    Private Sub NewDatabase(ByVal sql As String)
        Messages.Clear()
        Errors.Clear()
        ' As at a new start of the program: no connection, no rows left from another window.
        Support.Database.Connection.Close()
        Support.Database.ResultTable.Reset()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        Using c As New SqliteConnection("Data Source=FB_DB.mdb")
            c.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(Ui).Assembly.Location), "FB_DB.sql")) & sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' Lets the windows work until the queued events are handled.
    Public Sub Pump()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.Close()
            ElseIf f.GetType().Name = "DialogForm" Then
                f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileToChoose
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
            End If
        Next
    End Sub

    Private Sub RecordError(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Errors.Add(e.Exception)
    End Sub

    Public Function Find(Of T As Control)(ByVal owner As Control, ByVal name As String) As T
        Return DirectCast(owner.Controls.Find(name, True)(0), T)
    End Function
End Module
