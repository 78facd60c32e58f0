<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'What the tests share. Each test runs on a thread of its own, as the program's UI thread: the
'default instances (My.Forms) belong to the thread that made them, so each test gets a new Form1.
Friend Module Host
    'The test's working folder, under the home folder, which フォルダ指定's dialog shows as "Personal".
    Friend Work As String

    Friend Function DefaultFolder() As String
        Return Path.Combine(Work, ".\Photo")
    End Function

    Friend Sub RunAsProgram(body As Action)
        Dim failure As Exception = Nothing
        Dim before = Environment.CurrentDirectory
        Work = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "gahajiki-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Work)
        Environment.CurrentDirectory = Work
        Dim ui As New Threading.Thread(Sub()
            Try
                body()
            Catch ex As Exception
                failure = ex
            Finally
                For Each open In Application.OpenForms.Cast(Of Form)().ToList()
                    open.Dispose()
                Next
            End Try
        End Sub)
        ui.SetApartmentState(Threading.ApartmentState.STA)
        ui.Start()
        Dim finished = ui.Join(60000)
        Environment.CurrentDirectory = before
        Directory.Delete(Work, True)
        Assert.True(finished, "the program did not finish")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    'Image.FromFile reads the content, so every photo is a PNG whatever its extension says.
    Friend Function Photo(folder As String, name As String, width As Integer, height As Integer) As String
        Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, name)
        Using image As New Bitmap(width, height)
            Using g = Graphics.FromImage(image)
                g.Clear(Color.Red)
            End Using
            image.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    'The program's start: the default instance of Form1, loaded.
    Friend Function StartForm1() As Gahajiki.Form1
        Dim form1 = Global.Gahajiki.My.MyProject.Forms.Form1
        form1.Show()
        Return form1
    End Function

    'Form1 started on one 400 by 300 photo, whose window 更新 opens.
    Friend Function OpenOnePhoto(ByRef form1 As Gahajiki.Form1) As Gahajiki.Form2
        Photo(DefaultFolder(), "a.png", 400, 300)
        form1 = StartForm1()
        form1.更新ToolStripMenuItem.PerformClick()
        Return PhotoWindows().Single()
    End Function

    Friend Function PhotoWindows() As List(Of Gahajiki.Form2)
        Return Application.OpenForms.OfType(Of Gahajiki.Form2)().ToList()
    End Function

    Friend Sub Pump(milliseconds As Integer)
        Dim watch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While watch.ElapsedMilliseconds < milliseconds
    End Sub

    'Acts on the next modal dialog of type T once it shows, as a user would.
    Friend Sub WhenShown(Of T As Form)(act As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
            Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
            If dialog IsNot Nothing Then
                timer.Dispose()
                act(dialog)
            End If
        End Sub
        timer.Start()
    End Sub

    'In フォルダ指定's dialog, opens the folder from "Personal" down, then presses OK, or presses Cancel.
    Friend Sub ChooseFolder(folder As String, ok As Boolean)
        WhenShown(Of Form)(Sub(dialog)
            If ok Then
                Dim tree = dialog.Controls.OfType(Of TreeView)().Single()
                Dim node = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
                Dim home = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                For Each part In folder.Substring(home.Length + 1).Split(Path.DirectorySeparatorChar)
                    node.Expand()
                    node = node.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = part)
                Next
                tree.SelectedNode = node
            End If
            dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = If(ok, "OK", "Cancel")).PerformClick()
        End Sub)
    End Sub

    'Opens 設定, fills Form6's boxes (friction, photos per page, lowest speed) and presses OK or Cancel.
    Friend Sub AnswerSettings(form1 As Gahajiki.Form1, friction As String, perPage As String, lowest As String, ok As Boolean)
        WhenShown(Of Gahajiki.Form6)(Sub(dialog)
            dialog.TextBox1.Text = friction
            dialog.TextBox2.Text = perPage
            dialog.TextBox3.Text = lowest
            Dim button = If(ok, dialog.AcceptButton, dialog.CancelButton)
            button.PerformClick()
        End Sub)
        form1.設定ToolStripMenuItem.PerformClick()
    End Sub

    'Real pointer input through the X server, while the program's messages go on. The events reach
    'the program after xdotool ends, so it pumps a little longer before the test looks.
    Friend Sub Xdotool(arguments As String)
        Using tool = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False})
            Do Until tool.HasExited
                Pump(10)
            Loop
        End Using
        Pump(50)
    End Sub

    Friend Function Middle(window As Form) As Point
        Return New Point(window.Left + window.Width \ 2, window.Top + window.Height \ 2)
    End Function
End Module
