<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test the way the program runs: the default instance of Form1, shown, in a working folder
''' that holds a scratch copy of the shipped chip/, chara/ and map/ folders. Modal dialogs that a job
''' opens are answered from timers, and mouse handlers get the cursor placed over their control.
''' </summary>
Module TestApp

    ''' <summary>
    ''' Copies the data folders into a new working folder, lets prepare change them, then shows
    ''' Form1 and runs body on a thread of its own. A failure there, painting included, fails the test.
    ''' The thread has 1 MB of stack, as the program's main thread has on Windows. Under Mono, running
    ''' out of it ends the thread silently, so a body that does not finish fails the test too.
    ''' </summary>
    Public Sub RunApp(body As Action(Of Form1), Optional prepare As Action = Nothing)
        Dim failure As Exception = Nothing
        Dim finished As Boolean
        Dim ui As New Threading.Thread(
            Sub()
                AddHandler Application.ThreadException, Sub(s, e) failure = If(failure, e.Exception)
                Dim f As Form1 = Nothing
                Dim work = Path.Combine(Path.GetTempPath(), "mapmaker02-" & Guid.NewGuid().ToString("N"))
                Try
                    Dim shipped = AppDomain.CurrentDomain.BaseDirectory
                    For Each folder In {"chip", "chara", "map"}
                        Dim from = Path.Combine(shipped, folder)
                        For Each src In Directory.GetFiles(from, "*", SearchOption.AllDirectories)
                            Dim dst = Path.Combine(work, folder, src.Substring(from.Length + 1))
                            Directory.CreateDirectory(Path.GetDirectoryName(dst))
                            File.Copy(src, dst)
                        Next
                    Next
                    Environment.CurrentDirectory = work
                    If prepare IsNot Nothing Then prepare()
                    ' Away from the window, so that no pointer event reaches the program unasked.
                    Cursor.Position = New Point(Screen.PrimaryScreen.Bounds.Right - 1, Screen.PrimaryScreen.Bounds.Bottom - 1)
                    f = Global.MapMaker02.My.MyProject.Forms.Form1
                    ' At the screen's corner: Mono places each new window a step further down.
                    f.StartPosition = FormStartPosition.Manual
                    f.Location = Point.Empty
                    f.Show()
                    Application.DoEvents()
                    body(f)
                    Application.DoEvents()
                    finished = True
                Catch ex As Exception
                    failure = If(failure, ex)
                Finally
                    If f IsNot Nothing Then f.Dispose()
                    Environment.CurrentDirectory = Path.GetTempPath()
                    Directory.Delete(work, True)
                End Try
            End Sub, 1024 * 1024)
        ui.SetApartmentState(Threading.ApartmentState.STA)
        ui.Start()
        ui.Join()
        If failure Is Nothing And Not finished Then failure = New Exception("The program's thread stopped before the test ended.")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Answers the next modal dialogs, one step each, in the order they open.
    ''' </summary>
    Public Sub Answer(ParamArray steps As Action(Of Form)())
        Dim known As New List(Of Form)
        For Each f As Form In Application.OpenForms
            known.Add(f)
        Next
        Arm(New Queue(Of Action(Of Form))(steps), known)
    End Sub

    ' One timer a step: a step that opens a nested dialog runs while the next timer waits for it.
    Private Sub Arm(steps As Queue(Of Action(Of Form)), known As List(Of Form))
        If steps.Count = 0 Then Exit Sub
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso Not known.Contains(f))
                If dialog Is Nothing Then Exit Sub
                t.Dispose()
                known.Add(dialog)
                Dim [step] = steps.Dequeue()
                Arm(steps, known)
                [step](dialog)
            End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' A dialog step that types text into an InputBox or a file dialog and accepts it.
    ''' </summary>
    Public Function Reply(text As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim box = Descendants(dialog).First(Function(c) TypeOf c Is TextBox OrElse
                                                           (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                   box.Text = text
                   CType(dialog.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Public Function Press(result As DialogResult) As Action(Of Form)
        Return Sub(dialog) dialog.DialogResult = result
    End Function

    Public Function Descendants(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Descendants(k)))
    End Function

    ''' <summary>
    ''' Places the cursor over p in c, where the handlers read it, and raises MouseDown, MouseMove,
    ''' MouseUp or MouseWheel on c.
    ''' </summary>
    Public Sub Mouse(c As Control, name As String, p As Point, Optional delta As Integer = 0)
        Cursor.Position = c.PointToScreen(p)
        Raise(c, name, New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, delta))
    End Sub

    ''' <summary>Raises event name on c as the control itself does, through its On method.</summary>
    Public Sub Raise(c As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Public Sub Click(c As Control, p As Point)
        Mouse(c, "MouseDown", p)
        Mouse(c, "MouseUp", p)
    End Sub

    ''' <summary>A drag from a to b.</summary>
    Public Sub Drag(c As Control, a As Point, b As Point)
        Mouse(c, "MouseDown", a)
        Mouse(c, "MouseMove", b)
        Mouse(c, "MouseUp", b)
    End Sub

    ''' <summary>
    ''' The centre of cell (x, y) of the map or of the palette's first strip, 32 px a cell at the
    ''' starting zoom.
    ''' </summary>
    Public Function Cell(x As Integer, y As Integer) As Point
        Return New Point(x * 32 + 16, y * 32 + 16)
    End Function
End Module
