' Shows one of Form1's photos in a window that drifts around the primary screen and bounces off
' its edges. Load takes the photo at the shared PhotoNumber, sizes the window from the image's
' aspect ratio and a random scale, and caches a resized bitmap that Picture_Paint draws. Timer1
' moves the window each tick along angle at SPEED, and friction from Form1 lowers SPEED toward
' Form1.SPmin. A left press stops Timer1 and lets Timer2 sample the cursor; on release, the
' distance from the last sample sets a new angle and adds speed, and Timer1 resumes.
Imports System.Math
Public Class Form2
    ''' <summary>
    ''' Shared by all Form2 instances: each Load reads the photo at this index and then advances it,
    ''' so successive windows show successive photos until the last one, which then repeats.
    ''' </summary>
    Public Shared PhotoNumber = 0

    Private mousePoint As System.Drawing.Point
    Private mousePoint2 As System.Drawing.Point

    ''' <summary>
    ''' Used only as the lower bound of r.Next, which takes whole numbers, so 0.1 acts as 0.
    ''' </summary>
    Dim SizeMin = 0.1

    Dim SizeMax = 10

    Dim Lifetime = 50

    Dim r As New Random

    Dim mo As Integer

    Dim siz As Double = 0

    Dim Xmsize
    Dim Ymsize

    Dim Filep As String

    Dim SPEED As Double = 2
    Dim xmove
    Dim ymove
    Dim angle
    Dim angle2

    ''' <summary>
    ''' Divides the drag distance into added speed, and grows and shrinks with the window through
    ''' the size menu items.
    ''' </summary>
    Dim Heavy As Integer = 10
    ''' <summary>
    ''' Whole part of the window's scale factor; Sizeparse adds 0.00 to 0.09 on top of it.
    ''' </summary>
    Dim Sizedankai As Integer = 3


    Dim _bmp As Image

    Dim small As Bitmap

    Dim MeRectu As Rectangle

    Dim MeRectl As Rectangle

    Dim MeRectr As Rectangle

    Dim MeRectd As Rectangle

    Dim Sizeparse

    Public Sub New()

        InitializeComponent()

        ' MouseDown is wired here for both the form and Picture, while MouseUp uses a Handles
        ' clause, so a press on the photo starts the same flick as a press on the form.
        AddHandler Me.MouseDown, AddressOf Form2_MouseDown
        AddHandler Picture.MouseDown, AddressOf Form2_MouseDown

    End Sub

    Private Sub Picture_Paint(sender As Object, e As PaintEventArgs) Handles Picture.Paint

        ' small already has the window's size, so it is drawn unscaled at the origin.
        e.Graphics.DrawImage(small, 0, 0)

    End Sub

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        angle = r.Next(0, 360)

        ' Next excludes its upper bound, so Sizeparse is 0 to 9.
        Sizeparse = r.Next(SizeMin, SizeMax)


        _bmp = Image.FromFile(Form1.Photofile(Form2.PhotoNumber))

        Filep = Form1.Photofile(Form2.PhotoNumber)

        Dim aspx As Integer = _bmp.Width

        Dim aspy As Integer = _bmp.Height

        ' Stops at the last index rather than wrapping.
        If Form2.PhotoNumber < Form1.Photofile.Length - 1 Then
            Form2.PhotoNumber += 1
        End If


        ' Splits the designer size by the image's share of width plus height. For example, a 300
        ' by 300 window and a 400 by 300 image give 171 by 129; a Sizeparse of 5 then scales this
        ' by 3.05 to 522 by 393.
        Me.Width = Me.Width * (aspx / (aspx + aspy))

        Me.Height = Me.Height * (aspy / (aspx + aspy))

        Me.Width *= (Sizedankai + (Sizeparse / 100))
        Me.Height *= (Sizedankai + Sizeparse / 100)

        Xmsize = Me.Width
        Ymsize = Me.Height

        ' Resizing once here lets Paint draw without scaling on every repaint.
        small = New Bitmap(_bmp, Me.Width, Me.Height)


    End Sub

    Private Sub Form2_end()


        Me.Dispose()

    End Sub

    Private Sub Form2_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick, Picture.DoubleClick
        Dim viewer As New Form4()
        ' Hands Form4 the file path rather than the image, and hides this window instead of
        ' disposing it.
        viewer.load_pass = Filep
        viewer.Show()
        Me.Visible = False


    End Sub

    'お手玉関連
    Private Sub Form2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Masks the button flags, so the press counts whenever the left button is among them.
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            mousePoint2 = System.Windows.Forms.Cursor.Position
            ' Stops motion while the button is held; Timer2 then keeps moving the sample point
            ' along with the cursor.
            Timer1.Enabled = False
            Timer2.Enabled = True
        End If
    End Sub

    Private Sub Form2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, Picture.MouseUp

        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            Timer2.Enabled = False
            Timer1.Enabled = True


            'マウスの移動量を計算、Left使用時点から移動した距離を計算して移動量とする

            Dim BX
            Dim BY

            ' These two branches give the absolute horizontal distance, and the next pair does the
            ' same vertically.
            If System.Windows.Forms.Cursor.Position.X > mousePoint2.X Then
                BX = System.Windows.Forms.Cursor.Position.X - mousePoint2.X
            Else
                BX = mousePoint2.X - System.Windows.Forms.Cursor.Position.X
            End If

            If System.Windows.Forms.Cursor.Position.Y > mousePoint2.Y Then
                BY = System.Windows.Forms.Cursor.Position.Y - mousePoint2.Y
            Else
                BY = mousePoint2.Y - System.Windows.Forms.Cursor.Position.Y
            End If

            Dim A As Double  '卒論 角度計算


            'rightーlift
            'top-bot


            If System.Windows.Forms.Cursor.Position.X > mousePoint2.X And System.Windows.Forms.Cursor.Position.Y > mousePoint2.Y Then

                A = Math.Atan2(System.Windows.Forms.Cursor.Position.Y - mousePoint2.Y, System.Windows.Forms.Cursor.Position.X - mousePoint2.X)

                angle = 180 + A * 180 / Math.PI

            ElseIf System.Windows.Forms.Cursor.Position.X > mousePoint2.X And System.Windows.Forms.Cursor.Position.Y <= mousePoint2.Y Then

                A = Math.Atan2(mousePoint2.Y - System.Windows.Forms.Cursor.Position.Y, System.Windows.Forms.Cursor.Position.X - mousePoint2.X)

                angle = 180 - A * 180 / Math.PI

            ElseIf System.Windows.Forms.Cursor.Position.X <= mousePoint2.X And System.Windows.Forms.Cursor.Position.Y > mousePoint2.Y Then

                A = Math.Atan2(System.Windows.Forms.Cursor.Position.Y - mousePoint2.Y, mousePoint2.X - System.Windows.Forms.Cursor.Position.X)

                angle = 360 - A * 180 / Math.PI

            ElseIf System.Windows.Forms.Cursor.Position.X <= mousePoint2.X And System.Windows.Forms.Cursor.Position.Y <= mousePoint2.Y Then

                A = Math.Atan2(mousePoint2.Y - System.Windows.Forms.Cursor.Position.Y, mousePoint2.X - System.Windows.Forms.Cursor.Position.X)

                angle = A * 180 / Math.PI

            End If

            ' For example, distances of 30 and 20 with Heavy at 10 add 5 to SPEED.
            SPEED += (BX + BY) / Heavy

            ' Puts the cursor back on the last sampled point.
            System.Windows.Forms.Cursor.Position = mousePoint2


        End If
    End Sub



    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick


        ' Friction applies only above SPmin, and the clamp stops one step from going below it, so
        ' SPEED settles at SPmin rather than reaching zero.
        If SPEED > Form1.SPmin Then

            SPEED -= Form1.masatu

            If SPEED < Form1.SPmin Then
                SPEED = Form1.SPmin
            End If

        End If

        xmove = SPEED * Cos(angle * (Math.PI / 180))
        ymove = SPEED * Sin(angle * (Math.PI / 180))

        ' r.Next(0, 5) equals 3 on about one tick in five; those ticks skip the move, while the
        ' bounce checks still run.
        Dim FPS As Boolean = True

        If r.Next(0, 5) = 3 Then
            FPS = False
        End If

        If FPS Then
            Me.Left += xmove
            Me.Top += ymove
        End If

        ' Taken before the right-edge check; the later checks retake it from the possibly changed
        ' angle.
        angle2 = angle

        '画面端めり込み対策

        If Me.Left > (Screen.PrimaryScreen.Bounds.Width - Me.Width) Then

            ' Clamps one pixel inside the primary screen's right edge, then mirrors horizontally:
            ' 300 becomes 240, and 45 becomes 135.
            Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) - 1

            ' angle2 is the current angle folded into 0 to 90, taken anew at each edge so that a
            ' second edge in the same tick mirrors the bounced angle; this needs angle to stay
            ' within 0 to 360.
            While angle2 > 90
                angle2 -= 90
            End While

            If angle > 270 Then

                angle = 270 - angle2

            Else

                angle = 180 - angle2

            End If

        End If

        If Me.Top > (Screen.PrimaryScreen.Bounds.Height - Me.Height) Then

            ' The bottom edge mirrors vertically: 45 becomes 315, and 135 becomes 225.
            Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) - 1

            angle2 = angle

            While angle2 > 90
                angle2 -= 90
            End While

            If angle < 90 Then

                angle = 360 - angle2

            Else

                angle = 270 - angle2

            End If

        End If

        ' The left and top checks fire only below -2 and reset to 1, so a small overshoot past
        ' zero is let through. On the left edge, 135 becomes 45 and 225 becomes 315.
        If Me.Left < -2 Then

            Me.Left = 1

            angle2 = angle

            While angle2 > 90
                angle2 -= 90
            End While

            If angle < 180 Then

                angle = 90 - angle2

            Else

                angle = 360 - angle2

            End If

        End If

        ' On the top edge, 225 becomes 135 and 315 becomes 45.
        If Me.Top < -2 Then

            Me.Top = 1

            angle2 = angle

            While angle2 > 90
                angle2 -= 90
            End While

            If angle < 270 Then

                angle = 180 - angle2

            Else

                angle = 90 - angle2

            End If

        End If

    End Sub

    Private Sub Form2_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Releases both bitmaps whenever the form is disposed, whether from the menu or elsewhere.
        _bmp?.Dispose()
        small?.Dispose()
    End Sub

    Private Sub 閉じるToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 閉じるToolStripMenuItem.Click
        Me.Dispose()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        ' Keeps the sample point one tick behind the cursor, so MouseUp measures only the latest
        ' movement rather than the whole drag.
        mousePoint2 = System.Windows.Forms.Cursor.Position

    End Sub

    Private Sub サイズアップToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles サイズアップToolStripMenuItem.Click

        Me.Width *= 1.2
        Me.Height *= 1.2

        ' Heavy is an Integer, so 10 becomes 12 and then 14 (from 14.4), and a larger window gains
        ' less speed per pixel of drag.
        Heavy *= 1.2

        Xmsize = Me.Width
        Ymsize = Me.Height

        ' The old bitmap is disposed before it is replaced. Rebuilding from _bmp rather than from
        ' small keeps resampling losses from adding up.
        small.Dispose()
        small = New Bitmap(_bmp, Me.Width, Me.Height)

    End Sub

    Private Sub サイズダウンToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles サイズダウンToolStripMenuItem.Click

        ' Shrinks by 0.8 while Heavy is divided by 1.2, so a width of 600 becomes 480 and a Heavy
        ' of 12 becomes 10.
        Me.Width *= 0.8
        Me.Height *= 0.8

        Heavy /= 1.2

        Xmsize = Me.Width
        Ymsize = Me.Height

        small.Dispose()
        small = New Bitmap(_bmp, Me.Width, Me.Height)

    End Sub
End Class
