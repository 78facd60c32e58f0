'The rules that the jobs rest on, related cases together.
Public Class RuleTests

    <Fact>
    Public Sub SettingsFallBackOnEmptyBoxesAndCancelChangesNothing()
        RunAsProgram(Sub()
            Dim form1 = StartForm1()
            AnswerSettings(form1, "1", "7", "9", ok:=True)
            ' OK with 1, 7, 9 stores masatu 1, Maxbox 6 (seven per page less one) and SPmin 9; the
            ' cancelled 3, 3, 3 then changes none of them.
            AnswerSettings(form1, "3", "3", "3", ok:=False)
            Assert.Equal({1.0, 6.0, 9.0}, {CDbl(form1.masatu), CDbl(form1.Maxbox), form1.SPmin})
            AnswerSettings(form1, "", "", "", ok:=True)
            ' Empty boxes fall back to fixed values, friction 0.5, Maxbox 3 and lowest speed 2,
            ' and not to the values set before.
            Assert.Equal({0.5, 3.0, 2.0}, {CDbl(form1.masatu), CDbl(form1.Maxbox), form1.SPmin})
        End Sub)
    End Sub

    <Fact>
    Public Sub PagesRepeatTheLastPhotoAndStepBackNoFurtherThanTheFirst()
        RunAsProgram(Sub()
            'Six wide photos, then one tall one, which the grouping puts last.
            For i = 0 To 5
                Photo(DefaultFolder(), i & ".jpg", 400, 200)
            Next
            Photo(DefaultFolder(), "6.png", 200, 400)
            Dim form1 = StartForm1()
            form1.更新ToolStripMenuItem.PerformClick()
            form1.次のページToolStripMenuItem.PerformClick()
            ' At start a page has five windows. The first page takes photos 0 to 4, and the second
            ' shows photo 5 and then repeats the tall last photo in its four remaining windows.
            Dim tall = PhotoWindows().Select(Function(w) w.Height > w.Width).ToArray()
            Assert.Equal({False, True, True, True, True}, tall)
            ' PhotoNumber stops at 6, the last photo's index.
            Assert.Equal(6, Gahajiki.Form2.PhotoNumber)
            form1.前のページToolStripMenuItem.PerformClick()
            Assert.Equal(5, PhotoWindows().Count)
            ' Stepping back still gives a full page of five windows, with PhotoNumber at 5.
            Assert.Equal(5, Gahajiki.Form2.PhotoNumber)
        End Sub)
    End Sub

    <Fact>
    Public Sub AFolderWithoutPhotosOpensNothingAndTurnsPagingOff()
        RunAsProgram(Sub()
            Dim empty = Path.Combine(Work, "empty")
            Directory.CreateDirectory(empty)
            ' The folder holds a file but no photo.
            File.WriteAllText(Path.Combine(empty, "note.txt"), "")
            Dim form1 As Gahajiki.Form1 = Nothing
            Dim window = OpenOnePhoto(form1)
            ChooseFolder(empty, ok:=True)
            form1.フォルダ指定ToolStripMenuItem.PerformClick()
            ' Choosing a folder with no photos leaves the window that is already open in place.
            Assert.Same(window, PhotoWindows().Single())
            form1.更新ToolStripMenuItem.PerformClick()
            form1.ContextMenuStrip1.Show(0, 0)
            ' 更新 on the empty folder turns 次のページ off.
            Assert.False(form1.次のページToolStripMenuItem.Enabled)
        End Sub)
    End Sub

    <Fact>
    Public Sub PhotoBouncesBackInsideEachScreenEdge()
        RunAsProgram(Sub()
            Dim window = OpenOnePhoto(Nothing)
            Dim screen = System.Windows.Forms.Screen.PrimaryScreen.Bounds
            ' Each placement puts the window past one edge: right, bottom, left, then top.
            For Each outside In {New Point(screen.Width, 300), New Point(300, screen.Height), New Point(-50, 300), New Point(300, -50)}
                window.Location = outside
                Pump(100)
                ' Within 100 ms the window is back on screen; the lower bound of -2 allows a small
                ' overshoot past the left and top edges.
                Assert.InRange(window.Left, -2, screen.Width - window.Width)
                Assert.InRange(window.Top, -2, screen.Height - window.Height)
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub FlickSlingsAwayFromThePullWithSpeedAdded()
        RunAsProgram(Sub()
            Dim form1 As Gahajiki.Form1 = Nothing
            Dim window = OpenOnePhoto(form1)
            Dim screen = System.Windows.Forms.Screen.PrimaryScreen.Bounds
            Dim centre = New Point((screen.Width - window.Width) \ 2, (screen.Height - window.Height) \ 2)
            'With the lowest speed 0, friction brings the photo to rest, so all it moves is the flick's.
            form1.SPmin = 0
            For Each pull In {New Size(60, 40), New Size(60, -40), New Size(-60, 40)}
                window.Location = centre
                ' Each round starts from the screen centre and waits 600 ms, so the flick begins
                ' from rest.
                Pump(600)
                Dim rest = window.Location
                Dim grip = Middle(window)
                Xdotool($"mousemove {grip.X} {grip.Y} mousedown 1")
                Pump(50)
                ' The release comes right after the move, well inside the one-second reset, so the
                ' pull still counts.
                Xdotool($"mousemove {grip.X + pull.Width} {grip.Y + pull.Height} mouseup 1")
                Pump(1000)
                Dim moved = window.Location - New Size(rest)
                ' Each axis must move opposite to the pull; for example, a pull of (60, -40) must
                ' move the window left and down.
                Assert.True(Math.Sign(moved.X) = -Math.Sign(pull.Width) AndAlso Math.Sign(moved.Y) = -Math.Sign(pull.Height), $"pull {pull}, moved {moved}")
                ' The pull is about 72 pixels long (√(60² + 40²)), and the distance moved must
                ' fall between 40 and 200.
                Assert.InRange(Math.Sqrt(moved.X ^ 2 + moved.Y ^ 2), 40, 200)
            Next
        End Sub)
    End Sub
End Class
