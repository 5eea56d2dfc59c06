''' <summary>
''' Loading this form only puts up a Yes/No box and then closes it. Yes, which the message says
''' erases the record, shows Form32, fills a new bitmap the size of its PictureBox1 with pink,
''' installs it and resets Form31.monsu to 1; No closes Form31.
''' </summary>
Public Class Form34

    Private Sub Form34_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim result As DialogResult = MessageBox.Show("・続ける時は，「はい」を" & vbLf & "　ただし，記録は消去されます。" & vbLf & vbLf & "・終了するときは「いいえ」を" & vbLf _
                                                 & "　ただし，関係のフォームは全てクローズされます。", "",
                                             MessageBoxButtons.YesNo,
                                             MessageBoxIcon.Asterisk)

        If result = DialogResult.Yes Then
            Form32.Show()
            ' On Yes, Form32's picture becomes plain pink and monsu restarts at 1.
            Dim im12 As New Bitmap(Form32.PictureBox1.Width, Form32.PictureBox1.Height)
            Dim g12 As Graphics = Graphics.FromImage(im12)
            g12.FillRectangle(Brushes.Pink, 0, 0, Form32.PictureBox1.Width, Form32.PictureBox1.Height)
            Form32.PictureBox1.Image = im12
            g12.Dispose()
            Form31.monsu = 1
        ElseIf result = DialogResult.No Then
            Form31.Close()
        End If
        Me.Close()
    End Sub
End Class
