' Shows up to a page of image windows tiled across the primary screen, drawn from the bmp, gif,
' jpg and png files of one folder, while the hidden main form follows the mouse. FileSearch fills
' the shared Photofile list, and the menu handlers close the open Form2 windows and open a new
' page of them. The page position lives in the shared Form2.PhotoNumber: refreshing or picking a
' folder sets it to 0, and the previous-page handler moves it back. The settings dialog changes
' Maxbox, which sets how many windows make up the next page opened.
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Maxbox is the upper bound of the form array, not a count, so a page holds Maxbox + 1
    ''' windows; the default of 4 gives five.
    ''' </summary>
    Public Maxbox = 4, nowbox = 0
    Public Maisu As Integer
    Public Photofile As String()
    Public masatu = 0.5
    Public SPmin As Double = 2 '移動速度
    ''' <summary>
    ''' Holds the Form2 windows of the page now shown; it stays Nothing until a page has been
    ''' opened.
    ''' </summary>
    Private form As Form2()
    ''' <summary>
    ''' The relative path resolves against the working directory, so the default folder depends on
    ''' where the program is started from.
    ''' </summary>
    Private foldpath = ".\Photo"

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'ウィンドウ位置を変更する。
        If Cursor.Position.X > Left Then
            Left += 20
        End If
        If Cursor.Position.X < Left Then
            Left -= 20
        End If
        If Cursor.Position.Y > Top Then
            Top += 20
        End If
        If Cursor.Position.Y < Top Then
            Top -= 20
        End If
    End Sub

    Private Sub FileSearch()
        If My.Computer.FileSystem.DirectoryExists(foldpath) Then
            ' Only the folder itself is searched. The four lists are joined in bmp, gif, jpg, png
            ' order, so that order decides which images come first.
            Dim flsBMP As String() = Directory.GetFiles(foldpath, "*.bmp", SearchOption.TopDirectoryOnly)
            Dim flsGIF As String() = Directory.GetFiles(foldpath, "*.gif", SearchOption.TopDirectoryOnly)
            Dim flsJPG As String() = Directory.GetFiles(foldpath, "*.jpg", SearchOption.TopDirectoryOnly)
            Dim flsPNG As String() = Directory.GetFiles(foldpath, "*.png", SearchOption.TopDirectoryOnly)
            Array.Resize(Photofile, flsBMP.Length + flsGIF.Length + flsJPG.Length + flsPNG.Length)
            Array.Copy(flsBMP, Photofile, flsBMP.Length)
            Array.Copy(flsGIF, 0, Photofile, flsBMP.Length, flsGIF.Length)
            Array.Copy(flsJPG, 0, Photofile, flsBMP.Length + flsGIF.Length, flsJPG.Length)
            Array.Copy(flsPNG, 0, Photofile, flsBMP.Length + flsGIF.Length + flsJPG.Length, flsPNG.Length)
            ' An empty result is turned into Nothing so that callers can test for "no images" with
            ' one Nothing check. If the folder is missing, Photofile is left as it was.
            If Photofile.Length = 0 Then
                Photofile = Nothing
            End If
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With zero opacity and Visible False, the main form only hosts the timer and the menus.
        Me.Opacity = 0
        Me.Visible = False
        FileSearch()
    End Sub

    Private Sub 更新ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 更新ToolStripMenuItem.Click '写真の更新
        Form2.PhotoNumber = 0
        If Photofile IsNot Nothing Then
            Array.Clear(Photofile, 0, Photofile.Length)
        End If
        FileSearch()

        If Photofile Is Nothing Then
            Exit Sub
        End If

        ' The page already open is closed before the new one opens.
        If form IsNot Nothing Then
            For Each photo In form
                If photo IsNot Nothing Then photo.Dispose()
            Next
        End If
        ReDim form(Maxbox)
        Dim i As Integer, cnt = 0
        For i = 0 To form.Length - 1
            ' A folder with fewer images than a page allows opens only as many windows as there
            ' are images.
            If i = Photofile.Length Then
                Exit For
            End If
            form(i) = New Form2
            form(i).Show()
            ' Windows fill a grid of five columns, each a fifth of the screen wide, with rows a
            ' quarter of the screen high. For example, i = 7 gives column 2 and row 1, which is x
            ' = 2W/5 and y = H/4.
            form(i).Location = New Point((i Mod 5) * Screen.PrimaryScreen.Bounds.Width / 5, cnt * Screen.PrimaryScreen.Bounds.Height / 4)
            ' The row counter moves on after the fifth window in each row, that is after i = 4, 9,
            ' 14 and so on.
            If i Mod 5 = 4 Then
                cnt += 1
            End If
        Next

    End Sub


    Private Sub フォルダ指定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォルダ指定ToolStripMenuItem.Click 'フォルダの指定
        Dim tempfold As New FolderBrowserDialog
        tempfold.Description = "フォルダを指定してください。"
        tempfold.RootFolder = System.Environment.SpecialFolder.Desktop
        tempfold.ShowNewFolderButton = True
        If tempfold.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The path changes only on OK, but a cancelled dialog still goes on to search the old
            ' folder again and rebuild the page.
            foldpath = tempfold.SelectedPath
        End If
        Form2.PhotoNumber = 0
        If Photofile Is Nothing Then

        Else
            Array.Clear(Photofile, 0, Photofile.Length)
        End If
        FileSearch()

        If Photofile Is Nothing Then
            Exit Sub
        End If

        If form IsNot Nothing Then
            For Each photo In form
                If photo IsNot Nothing Then photo.Dispose()
            Next
        End If
        ReDim form(Maxbox)
        Dim i As Integer, cnt = 0
        For i = 0 To form.Length - 1
            If i = Photofile.Length Then
                Exit For
            End If
            form(i) = New Form2
            form(i).Show()
            ' The window is hidden while it is moved and shown again afterwards, so it is not seen
            ' at its default spot first.
            form(i).Visible = False
            form(i).Location = New Point((i Mod 5) * Screen.PrimaryScreen.Bounds.Width / 5, cnt * Screen.PrimaryScreen.Bounds.Height / 4)
            If i Mod 5 = 4 Then
                cnt += 1
            End If
            form(i).Visible = True
        Next

    End Sub


    Private Sub 次のページToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 次のページToolStripMenuItem.Click
        Dim i As Integer, i2 As Integer, cnt As Integer
        '削除
        For i = 0 To form.Length - 1
            If form(i) IsNot Nothing Then
                form(i).Dispose()
            End If
        Next
        ' PhotoNumber is not changed here, so the new windows carry on from wherever the shared
        ' counter now stands.
        ReDim form(Maxbox)
        cnt = 0

        For i2 = 0 To form.Length - 1
            If i2 = Photofile.Length Then
                Exit For
            End If
            form(i2) = New Form2
            form(i2).Show()
            form(i2).Location = New Point((i2 Mod 5) * Screen.PrimaryScreen.Bounds.Width / 5, cnt * Screen.PrimaryScreen.Bounds.Height / 4)
            If i2 Mod 5 = 4 Then
                cnt += 1
            End If
        Next
    End Sub

    Private Sub 設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定ToolStripMenuItem.Click '設定
        Dim Tempform6 As New Form6

        If Tempform6.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' An empty box falls back to the default: 4 windows per page, 0.5 and 2.
            If Tempform6.TextBox2.TextLength = 0 Then
                Tempform6.TextBox2.Text = 4
            End If
            If Tempform6.TextBox1.TextLength = 0 Then
                Tempform6.TextBox1.Text = 0.5
            End If
            If Tempform6.TextBox3.TextLength = 0 Then
                Tempform6.TextBox3.Text = 2
            End If

            masatu = Tempform6.TextBox1.Text
            ' The text is turned into a number implicitly, and one is taken away to turn the
            ' window count into the array's upper bound. Entering 10, for example, gives Maxbox =
            ' 9.
            Maxbox = Tempform6.TextBox2.Text - 1
            SPmin = Tempform6.TextBox3.Text
        End If
        Tempform6.Dispose()
    End Sub

    Private Sub 前のページToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 前のページToolStripMenuItem.Click
        Dim i As Integer, i2 As Integer, cnt As Integer
        '削除
        For i = 0 To form.Length - 1
            If form(i) IsNot Nothing Then
                form(i).Dispose()
            End If
        Next
        ' Steps back two page lengths and stops at 0. With Maxbox = 4 and PhotoNumber = 15 the
        ' result is 5, and with PhotoNumber = 7 it is clamped to 0.
        Form2.PhotoNumber = Form2.PhotoNumber - (Maxbox + 1) * 2
        If Form2.PhotoNumber < 0 Then
            Form2.PhotoNumber = 0
        End If


        '表示
        ReDim form(Maxbox)
        cnt = 0
        For i2 = 0 To form.Length - 1
            If i2 = Photofile.Length Then
                Exit For
            End If
            form(i2) = New Form2
            form(i2).Show()
            form(i2).Location = New Point((i2 Mod 5) * Screen.PrimaryScreen.Bounds.Width / 5, cnt * Screen.PrimaryScreen.Bounds.Height / 4)
            If i2 Mod 5 = 4 Then
                cnt += 1
            End If
        Next
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub ContextMenuStrip1_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Opened
        ' The form array stays Nothing until a search with images has filled a page, and a search
        ' that finds none leaves Photofile Nothing, so paging is off in both cases.
        If form Is Nothing OrElse Photofile Is Nothing Then
            次のページToolStripMenuItem.Enabled = False
            前のページToolStripMenuItem.Enabled = False
        Else
            次のページToolStripMenuItem.Enabled = True
            前のページToolStripMenuItem.Enabled = True
        End If
    End Sub
End Class
