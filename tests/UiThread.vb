Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading

''' <summary>
''' Runs test bodies on one STA thread, so the program's default form instances (My.Forms, one
''' set per thread) are the same in every test, as they are in the running program.
''' </summary>
Public NotInheritable Class UiThread
    Private Shared ReadOnly Jobs As New BlockingCollection(Of Action)

    Shared Sub New()
        Dim Worker As New Thread(Sub()
                                     For Each Job As Action In Jobs.GetConsumingEnumerable()
                                         Job()
                                     Next
                                 End Sub)
        Worker.SetApartmentState(ApartmentState.STA)
        Worker.IsBackground = True
        Worker.Start()
    End Sub

    Public Shared Sub Run(ByVal Body As Action)
        Dim Failure As Exception = Nothing
        Using Done As New ManualResetEventSlim()
            Jobs.Add(Sub()
                         Try
                             Body()
                         Catch ex As Exception
                             Failure = ex
                         End Try
                         Done.Set()
                     End Sub)
            Done.Wait()
        End Using
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
    End Sub

    ''' <summary>The folder the program reads System.ini, Language\ and WorkData\ from.</summary>
    Public Shared ReadOnly Property AppDir As String
        Get
            Return newstm32.My.MyProject.Application.Info.DirectoryPath
        End Get
    End Property

    ''' <summary>The tests' own files, in a folder of their own so file dialogs list only them.</summary>
    Public Shared ReadOnly Property FilesDir As String
        Get
            Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "newstm32-tests")).FullName
        End Get
    End Property

    ''' <summary>
    ''' Starts the main window from a fresh System.ini, with WorkData\Data.RBLED as given (Nothing:
    ''' no saved program), the way the program starts.
    ''' </summary>
    Public Shared Function StartMain(ByVal SavedProgram As String) As newstm32.MainForm
        Run(Sub()
                CloseMain()
                newstm32.Module1.SySpath = Path.Combine(AppDir, "System.ini")
                ResetFiles(SavedProgram)
            End Sub)
        Return RestartMain()
    End Function

    ' A fresh System.ini (English) and WorkData\Data.RBLED as given (Nothing: none).
    Public Shared Sub ResetFiles(ByVal SavedProgram As String)
        File.WriteAllText(Path.Combine(AppDir, "System.ini"), "[System]" & vbLf & "Language=English" & vbLf & "YL_Ture=1" & vbLf & "YL_FD=0" & vbLf & "Form2=0" & vbLf & "JMGFile_path=" & vbLf)
        Directory.CreateDirectory(Path.Combine(AppDir, "WorkData"))
        Dim Saved As String = Path.Combine(AppDir, "WorkData", "Data.RBLED")
        If SavedProgram Is Nothing Then File.Delete(Saved) Else File.WriteAllText(Saved, SavedProgram)
    End Sub

    ' Closes the main window (it saves its program as on exit) and starts it again.
    Public Shared Function RestartMain() As newstm32.MainForm
        Dim Main As newstm32.MainForm = Nothing
        Run(Sub()
                CloseMain()
                Main = newstm32.My.MyProject.Forms.MainForm
                Main.Show()
                Application.DoEvents()
            End Sub)
        Return Main
    End Function

    Private Shared Sub CloseMain()
        newstm32.My.MyProject.Forms.MainForm.Dispose()
        newstm32.My.MyProject.Forms.MainForm = Nothing
    End Sub
End Class

''' <summary>Raises a control's mouse events the way a click on it does.</summary>
Public Module Mouse
    Public Sub Press(ByVal Target As Object, ByVal Name As String, Optional ByVal Button As MouseButtons = MouseButtons.Left)
        Dim Args As New MouseEventArgs(Button, 1, 2, 2, 0)
        Target.GetType().GetMethod(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(Target, {Args})
    End Sub
End Module

''' <summary>
''' Answers the next modal dialog as a user would: a message box with a button (Yes, OK, No), a
''' file dialog with the file name typed in and its Open/Save button pressed; an Open dialog is
''' first taken to the file's folder, and the names it lists there go to Listed.
''' </summary>
Public Module Dialogs
    Public ReadOnly Listed As New List(Of String)

    Public Sub Answer(ByVal Result As DialogResult, Optional ByVal FileName As String = Nothing)
        Dim Ticker As New Windows.Forms.Timer With {.Interval = 200}
        Dim InFolder As Boolean = False
        AddHandler Ticker.Tick, Sub()
                                    Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                                    If Dialog Is Nothing Then Return
                                    If FileName Is Nothing Then
                                        Ticker.Dispose()
                                        Dialog.DialogResult = Result
                                        Return
                                    End If
                                    Dim Controls = All(Dialog)
                                    Dim Name = Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                    Dim Accept = Controls.OfType(Of Button)().First(Function(b) b.Text.Contains("Open") Or b.Text.Contains("Save"))
                                    If InFolder Or Not Accept.Text.Contains("Open") Then
                                        Ticker.Dispose()
                                        Listed.Clear()
                                        Listed.AddRange(From Item In Controls.OfType(Of ListView)().First().Items.Cast(Of ListViewItem)() Select Item.Text)
                                        Name.Text = FileName
                                    Else
                                        InFolder = True
                                        Name.Text = IO.Path.GetDirectoryName(FileName)
                                    End If
                                    Accept.PerformClick()
                                End Sub
        Ticker.Start()
    End Sub

    Private Function All(ByVal Parent As Control) As List(Of Control)
        Dim Found As New List(Of Control)
        For Each Child As Control In Parent.Controls
            Found.Add(Child)
            Found.AddRange(All(Child))
        Next
        Return Found
    End Function
End Module
