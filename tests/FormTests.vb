Imports System.Reflection
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Start, tray and window, clear and help, through the program's own start, under Xvfb with a tray
' and a window manager.
Public Class FormTests

    ' Calls a protected member, as the application framework or Windows Forms would.
    Friend Shared Function CallProtected(target As Object, name As String, ParamArray args() As Object) As Object
        ' Walks from the object's own type up through its base types, asking each one for a member
        ' it declares itself, so an override is found before the base version. An unknown name
        ' ends in a NullReferenceException once BaseType gives Nothing.
        Dim t As Type = target.GetType()
        Do
            Dim m As MethodInfo = t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If m IsNot Nothing Then Return m.Invoke(target, args)
            t = t.BaseType
        Loop
    End Function

    ' Starts the program as its Main does (My.MyApplication.Run) and plays the steps on its message
    ' loop half a second apart, as a user's clicks would come. The program is closed after the last
    ' step, unless a step ended it; returns its main form.
    Friend Shared Function RunProgram(ParamArray steps() As Action(Of AWSTray2.Form1)) As AWSTray2.Form1
        ' Run below blocks on the program's message loop until the program ends, so every step
        ' happens inside the timer's ticks.
        Dim app As New AWSTray2.My.MyApplication()
        Dim form As AWSTray2.Form1 = Nothing
        Dim failure As Exception = Nothing
        Dim done = 0
        ' A Windows Forms timer, so its ticks run on the thread of the message loop that Run
        ' starts, where the form's controls may be touched.
        Dim timer As New Timer With {.Interval = 500}
        AddHandler timer.Tick,
            Sub()
                ' MainForm is a protected property of the application, hence CallProtected; it is
                ' read again on each tick because it only exists once Run has started.
                form = CallProtected(app, "get_MainForm")
                ' One step runs per tick. With three steps and none failing, ticks 1 to 3 run
                ' them, and tick 4 stops the timer and closes the form, which lets Run return.
                If done < steps.Length AndAlso failure Is Nothing Then
                    Try
                        steps(done)(form)
                        done += 1
                    Catch ex As Exception
                        ' The exception is kept rather than left to reach the message loop; it is
                        ' rethrown after Run with its original stack trace.
                        failure = ex
                    End Try
                    ' A step that closed the form ends the run here, and any remaining steps are
                    ' skipped.
                    If Not form.IsDisposed Then Return
                End If
                timer.Stop()
                If Not form.IsDisposed Then form.Close()
            End Sub
        timer.Start()
        app.Run(New String() {})
        timer.Dispose()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
        ' Fails the test when the program ended before every step ran.
        Assert.Equal(steps.Length, done)
        Return form
    End Function

    Friend Shared Sub ClickTrayIcon(form As AWSTray2.Form1)
        CallProtected(form.AIMSIcon, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' The last step expects the client area's top at the working area's height less the form's
    ''' height plus 250; for example, with a working height of 1000 and a form 400 high, the
    ''' expected top is 350.
    ''' </summary>
    <Fact>
    Public Sub StartsHiddenInTheTrayPlacedAndRounded()
        ' Under Mono, Top and WindowState can lag what the window manager did, so the place is
        ' asked of the display.
        RunProgram(
            Sub(form)
                Assert.False(form.Visible)
                Assert.True(form.AIMSIcon.Visible)
                Assert.Equal("AIMS Search", form.AIMSIcon.Text)
                Assert.NotNull(form.AIMSIcon.Icon)
                Assert.Equal({"Show App", "Hide App", "Exit App"}, form.AIMSIcon.ContextMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())

                ' OnPaint is called on an off-screen bitmap. The checks that follow expect two
                ' corner points outside the form's Region and the middle of its top edge inside
                ' it.
                Using bmp As New Bitmap(form.Width, form.Height), g = Graphics.FromImage(bmp)
                    CallProtected(form, "OnPaint", New PaintEventArgs(g, form.ClientRectangle))
                End Using
                Assert.False(form.Region.IsVisible(1, 1))
                Assert.False(form.Region.IsVisible(form.Width - 2, form.Height - 2))
                Assert.True(form.Region.IsVisible(form.Width \ 2, 1))
            End Sub,
            AddressOf ClickTrayIcon,
            Sub(form) Assert.Equal(Screen.PrimaryScreen.WorkingArea.Height - (form.Height + 250), form.PointToScreen(Point.Empty).Y))
    End Sub

    <Fact>
    Public Sub TrayIconAndMenuShowHideAndExit()
        Dim shown As Action(Of AWSTray2.Form1) =
            Sub(form)
                Assert.True(form.Visible)
                Assert.Equal(FormWindowState.Normal, form.WindowState)
            End Sub
        Dim hidden As Action(Of AWSTray2.Form1) = Sub(form) Assert.False(form.Visible)

        ' Each action is followed, a tick later, by a check of its effect. The last step exits the
        ' program, so RunProgram returns a form that is already disposed.
        Dim last = RunProgram(
            AddressOf ClickTrayIcon, shown,
            Sub(form) form.cmHide.PerformClick(), hidden,
            Sub(form) form.cmRestore.PerformClick(), shown,
            Sub(form) CallProtected(form.PictureBox1, "OnClick", EventArgs.Empty), hidden,
            Sub(form) form.cmClose.PerformClick())
        Assert.True(last.IsDisposed)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheSearchBoxAndFocusesIt()
        RunProgram(
            AddressOf ClickTrayIcon,
            Sub(form)
                form.txtSearch.Text = "1"
                ' Focus moves away first, so that the next step shows Clear putting focus back on
                ' the search box.
                form.btnClear.Focus()
            End Sub,
            Sub(form)
                form.btnClear.PerformClick()
                Assert.Equal("", form.txtSearch.Text)
                Assert.True(form.txtSearch.Focused)
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpTabShowsTheHelpTextFromTheFormsResources()
        RunProgram(
            Sub(form)
                ' The expected text is read from the form's own resources under the key
                ' TextBox2.Text, so the test does not have to repeat the help text.
                Dim text = New System.ComponentModel.ComponentResourceManager(GetType(AWSTray2.Form1)).GetString("TextBox2.Text")
                Assert.False(String.IsNullOrWhiteSpace(text))
                Assert.Equal(text, form.TextBox2.Text)
                Assert.Same(form.TabPage3, form.TextBox2.Parent)
                Assert.Equal("Help", form.TabPage3.Text)
                Assert.Equal("Contact AIMS", form.LinkLabel1.Text)
            End Sub)
    End Sub
End Class
