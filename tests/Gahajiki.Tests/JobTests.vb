'One test a job of the program, each through Form1 as the program starts it.
Public Class JobTests

    <Fact>
    Public Sub StartHidesForm1AndFindsThePhotosGroupedByType()
        RunAsProgram(Sub()
            ' Photo writes PNG content under every name, so e.txt is a readable image too; the
            ' expected list still leaves it out, so files are picked by extension, and the groups
            ' come in the order bmp, gif, jpg, png.
            For Each name In {"a.png", "b.jpg", "c.gif", "d.bmp", "e.txt"}
                Photo(DefaultFolder(), name, 40, 30)
            Next
            Dim isDefault As Boolean, opacity As Double, icon As Icon = Nothing, found As String() = Nothing
            ' Application.Run blocks until Form1 closes. A timer firing inside its message loop
            ' therefore reads the state and closes Form1 so that Run returns, and the asserts run
            ' after that.
            Dim started As New Timer With {.Interval = 100}
            AddHandler started.Tick, Sub()
                started.Dispose()
                Dim main = Application.OpenForms.OfType(Of Gahajiki.Form1)().Single()
                ' Checks that the form Run shows is the same object as the My.Forms default
                ' instance.
                isDefault = main Is Global.Gahajiki.My.MyProject.Forms.Form1
                opacity = main.Opacity
                icon = main.NotifyIcon1.Icon
                found = main.Photofile.Select(Function(f) Path.GetFileName(f)).ToArray()
                main.Close()
            End Sub
            started.Start()
            Global.Gahajiki.My.MyProject.Application.Run(New String() {})
            Assert.True(isDefault)
            ' Form1 is hidden by an Opacity of 0, and its NotifyIcon has an icon set.
            Assert.Equal(0.0, opacity)
            Assert.NotNull(icon)
            Assert.Equal({"d.bmp", "c.gif", "b.jpg", "a.png"}, found)
        End Sub)
    End Sub

    <Fact>
    Public Sub RefreshOpensTheFirstPageTiledFiveToARow()
        RunAsProgram(Sub()
            For i = 0 To 7
                Photo(DefaultFolder(), i & ".png", 40, 30)
            Next
            Dim form1 = StartForm1()
            form1.Maxbox = 6
            'Again: the first page is closed before it opens anew.
            form1.更新ToolStripMenuItem.PerformClick()
            form1.更新ToolStripMenuItem.PerformClick()
            Dim windows = PhotoWindows()
            Dim screen = System.Windows.Forms.Screen.PrimaryScreen.Bounds
            ' With Maxbox 6 a page opens seven windows, one more than Maxbox, so eight photos fill
            ' the first page with one left over; fourteen here would mean the first click's
            ' windows had stayed open.
            Assert.Equal(7, windows.Count)
            For i = 0 To 6
                ' Windows tile five to a row, a fifth of the screen wide and a quarter high apart;
                ' for example, window 6 sits at column 1, row 1, which is (Width/5, Height/4).
                Assert.Equal(New Point((i Mod 5) * screen.Width / 5, (i \ 5) * screen.Height / 4), windows(i).Location)
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub ChooseFolderOpensItsPhotosAndCancelKeepsIt()
        RunAsProgram(Sub()
            Dim chosen = Path.Combine(Work, "chosen")
            Photo(chosen, "a.png", 40, 30)
            Photo(chosen, "b.png", 40, 30)
            Dim form1 = StartForm1()
            ' The dialog is modal, so PerformClick returns only after it closes. ChooseFolder must
            ' therefore start its timer before the click, and that timer then walks the tree and
            ' presses OK.
            ChooseFolder(chosen, ok:=True)
            form1.フォルダ指定ToolStripMenuItem.PerformClick()
            Assert.Equal(2, PhotoWindows().Count)
            Assert.All(form1.Photofile, Sub(f) Assert.StartsWith(chosen, f))
            ' A null folder is never read, because the tree walk runs only when ok is True.
            ChooseFolder(Nothing, ok:=False)
            form1.フォルダ指定ToolStripMenuItem.PerformClick()
            ' Cancel leaves Photofile on the chosen folder and both windows open.
            Assert.All(form1.Photofile, Sub(f) Assert.StartsWith(chosen, f))
            Assert.Equal(2, PhotoWindows().Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub PagingIsOffUntilAPageIsShownThenStepsForwardAndBack()
        RunAsProgram(Sub()
            For i = 0 To 6
                Photo(DefaultFolder(), i & ".png", 40, 30)
            Next
            Dim form1 = StartForm1()
            form1.Maxbox = 1
            ' Before 更新 has shown any page, both paging items read disabled while the menu is
            ' open.
            form1.ContextMenuStrip1.Show(0, 0)
            Assert.False(form1.次のページToolStripMenuItem.Enabled)
            Assert.False(form1.前のページToolStripMenuItem.Enabled)
            form1.ContextMenuStrip1.Close()
            form1.更新ToolStripMenuItem.PerformClick()
            form1.ContextMenuStrip1.Show(0, 0)
            Assert.True(form1.次のページToolStripMenuItem.Enabled)
            Assert.True(form1.前のページToolStripMenuItem.Enabled)
            form1.ContextMenuStrip1.Close()
            Dim firstPage = PhotoWindows()
            form1.次のページToolStripMenuItem.PerformClick()
            ' Stepping a page disposes the old windows rather than hiding them.
            Assert.All(firstPage, Sub(w) Assert.True(w.IsDisposed))
            Assert.Equal(2, PhotoWindows().Count)
            ' Maxbox 1 gives two windows a page, so PhotoNumber moves by two each step: 4 after
            ' 次のページ, then back to 2 after 前のページ.
            Assert.Equal(4, Gahajiki.Form2.PhotoNumber)
            form1.前のページToolStripMenuItem.PerformClick()
            Assert.Equal(2, PhotoWindows().Count)
            Assert.Equal(2, Gahajiki.Form2.PhotoNumber)
        End Sub)
    End Sub

    <Fact>
    Public Sub SettingsApplyFrictionPhotosPerPageAndLowestSpeed()
        RunAsProgram(Sub()
            Dim form1 = StartForm1()
            AnswerSettings(form1, "0.25", "3", "5", ok:=True)
            Assert.Equal(0.25, CDbl(form1.masatu))
            ' Three photos per page is stored as Maxbox 2, since a page opens Maxbox plus one
            ' windows.
            Assert.Equal(2, CInt(form1.Maxbox))
            Assert.Equal(5.0, form1.SPmin)
        End Sub)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgramWithItsPhotos()
        RunAsProgram(Sub()
            Photo(DefaultFolder(), "a.png", 40, 30)
            Dim started As New Timer With {.Interval = 100}
            AddHandler started.Tick, Sub()
                started.Dispose()
                Dim form1 = Global.Gahajiki.My.MyProject.Forms.Form1
                form1.更新ToolStripMenuItem.PerformClick()
                form1.終了ToolStripMenuItem.PerformClick()
            End Sub
            started.Start()
            ' Run returns only once 終了 has ended the application; otherwise the UI thread outlives
            ' Host's 60-second wait and the test fails.
            Global.Gahajiki.My.MyProject.Application.Run(New String() {})
            ' Every form, the photo windows included, is gone once Run returns.
            Assert.Empty(Application.OpenForms)
        End Sub)
    End Sub

    <Fact>
    Public Sub PhotoWindowTakesThePhotosShapeAndDrifts()
        RunAsProgram(Sub()
            Photo(DefaultFolder(), "a.png", 400, 200)
            Photo(DefaultFolder(), "b.bmp", 200, 400)
            Dim form1 = StartForm1()
            form1.更新ToolStripMenuItem.PerformClick()
            ' The bmp group comes before the png, so window 0 holds the 200 by 400 photo and
            ' window 1 holds the 400 by 200 one.
            Dim tall = PhotoWindows()(0), wide = PhotoWindows()(1)
            ' An aspect of 2 over an aspect of 0.5 gives 4; the range leaves room for whole-pixel
            ' window sizes.
            Assert.InRange((wide.Width / wide.Height) / (tall.Width / tall.Height), 3.8, 4.2)
            Dim start = wide.Location
            Pump(500)
            ' Left alone for half a second, the window moves by itself.
            Assert.NotEqual(start, wide.Location)
        End Sub)
    End Sub

    <Fact>
    Public Sub PressingStopsAPhotoAndReleasingSlingsItAwayFromThePull()
        RunAsProgram(Sub()
            Dim window = OpenOnePhoto(Nothing)
            window.Location = New Point(500, 400)
            Pump(50)
            Dim grip = Middle(window)
            Xdotool($"mousemove {grip.X} {grip.Y} mousedown 1")
            Dim held = window.Location
            Pump(300)
            ' While the button is down, the window stays exactly where it was grabbed.
            Assert.Equal(held, window.Location)
            ' Pulling 80 left and 50 up before the release must send the window right and down,
            ' away from the pull.
            Xdotool($"mousemove {grip.X - 80} {grip.Y - 50} mouseup 1")
            Pump(100)
            Assert.True(window.Left > held.X AndAlso window.Top > held.Y, $"{held} -> {window.Location}")
            ' After the release the pointer is back at the grip point, not where xdotool left it.
            Assert.Equal(grip, Cursor.Position)
            'Held still for over a second, the pull starts anew where the pointer is.
            window.Location = New Point(500, 400)
            Pump(50)
            grip = Middle(window)
            Xdotool($"mousemove {grip.X} {grip.Y} mousedown 1")
            held = window.Location
            Pump(50)
            Xdotool($"mousemove {grip.X + 80} {grip.Y}")
            ' The pointer moves 80 right and is then held for 1.3 seconds, past the one-second
            ' reset, before the release.
            Pump(1300)
            Xdotool("mouseup 1")
            Pump(100)
            ' Top stays exactly at its held value, so the release after the reset adds no vertical
            ' speed; Left still ends to the right of where the window was held.
            Assert.True(window.Left > held.X AndAlso window.Top = held.Y, $"{held} -> {window.Location}")
        End Sub)
    End Sub

    <Fact>
    Public Sub PhotoMenuResizesAndCloses()
        RunAsProgram(Sub()
            Dim form1 As Gahajiki.Form1 = Nothing
            Dim window = OpenOnePhoto(form1)
            Dim size = window.Size
            window.サイズアップToolStripMenuItem.PerformClick()
            ' Size up multiplies both sides by 1.2 and CInt rounds the result; for example, 100 by
            ' 75 would become 120 by 90.
            Assert.Equal(New Size(CInt(size.Width * 1.2), CInt(size.Height * 1.2)), window.Size)
            'At rest, the screen just past the old size shows the photo redrawn at the new size.
            form1.SPmin = 0
            Pump(300)
            Using shown As New Bitmap(1, 1)
                Using screen = Graphics.FromImage(shown)
                    ' The single copied pixel lies just past the old width and height but inside
                    ' the larger window, so red there means the photo fills the new size and not
                    ' only the old area.
                    screen.CopyFromScreen(window.Left + size.Width, window.Top + size.Height, 0, 0, shown.Size)
                End Using
                Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(0, 0).ToArgb())
            End Using
            size = window.Size
            window.サイズダウンToolStripMenuItem.PerformClick()
            ' Size down multiplies by 0.8, so up then down does not return to the first size: 1.2
            ' × 0.8 = 0.96.
            Assert.Equal(New Size(CInt(size.Width * 0.8), CInt(size.Height * 0.8)), window.Size)
            window.閉じるToolStripMenuItem.PerformClick()
            ' 閉じる disposes the window instead of only hiding it.
            Assert.True(window.IsDisposed)
        End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheViewerAndHidesThePhoto()
        RunAsProgram(Sub()
            Dim form1 As Gahajiki.Form1 = Nothing
            Dim window = OpenOnePhoto(form1)
            'Mono takes two clicks as a double-click only where the photo has not moved
            'between them, so the lowest speed 0 lets friction bring it to rest.
            form1.SPmin = 0
            window.Location = New Point(500, 400)
            Pump(300)
            Dim grip = Middle(window)
            ' Two clicks 100 ms apart at the window's middle make up the double-click.
            Xdotool($"mousemove {grip.X} {grip.Y} click --repeat 2 --delay 100 1")
            Pump(200)
            Dim viewer = Application.OpenForms.OfType(Of Gahajiki.Form4)().Single()
            ' The viewer gets the first photo's path, and its image keeps the file's own 400 by
            ' 300 size whatever size the window has.
            Assert.Equal(form1.Photofile(0), viewer.load_pass)
            Assert.Equal(New Size(400, 300), viewer.PictureBox1.Image.Size)
            ' The photo window is hidden while the viewer is shown.
            Assert.False(window.Visible)
        End Sub)
    End Sub
End Class
