Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test body on one thread that owns the forms, as the program's UI thread does; the
''' program's default form instances (My.Forms) belong to that thread.
''' </summary>
Friend Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)()
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each action In work.GetConsumingEnumerable()
                                    action()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             ' libgdiplus objects left to the finalizer are freed now, not while
                             ' the next test draws.
                             GC.Collect()
                             GC.WaitForPendingFinalizers()
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps the message loop until the condition holds.</summary>
    Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > deadline Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>A fresh main window, created and loaded the way the program's start does it.</summary>
    Function StartMainForm(workingFolder As String) As ImageTools.Form1
        Environment.CurrentDirectory = workingFolder
        ImageTools.My.MyProject.Forms.Form1 = Nothing
        Dim app As New ImageTools.My.MyApplication()
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        app.GetType().GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim main = CType(app.GetType().GetProperty("MainForm", flags).GetValue(app), ImageTools.Form1)
        main.Show()
        ' Form1_Load goes on after its first Await; the fonts are its last visible step.
        WaitFor(Function() main.ComboBox3.Items.Count > 0)
        Application.DoEvents()
        Return main
    End Function

    Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "imagetools-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Sub SavePicture(path As String, width As Integer, height As Integer, Optional format As Imaging.ImageFormat = Nothing)
        Using bmp As New Bitmap(width, height)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.SteelBlue)
                g.FillRectangle(Brushes.Orange, 0, 0, width \ 2, height)
            End Using
            bmp.Save(path, If(format, Imaging.ImageFormat.Jpeg))
        End Using
    End Sub
End Module

''' <summary>
''' Answers each modal dialog that opens (message boxes, ErrorForm, FilterForm) with the result that
''' the test picks, and keeps the text of each message box.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answer As Func(Of Form, DialogResult)
    Private WithEvents timer As New System.Windows.Forms.Timer With {.Interval = 100}

    Sub New(Optional answer As Func(Of Form, DialogResult) = Nothing)
        Me.answer = If(answer, Function(f) DialogResult.OK)
        timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
            Dim textField = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If textField IsNot Nothing Then Messages.Add(CStr(textField.GetValue(dialog)))
            Dim result = answer(dialog)
            If dialog.InvokeRequired Then
                dialog.BeginInvoke(Sub() dialog.DialogResult = result)
            Else
                dialog.DialogResult = result
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
