''' <summary>
''' When the form loads, PictureBox1 shows the image file named by load_pass.
''' </summary>
Public Class Form4
    '表示する写真のパス。Show の前に設定する。
    Public load_pass As String

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PictureBox1.Image = Image.FromFile(load_pass)
    End Sub
End Class
