''' <summary>
''' Does all of its work in the Load handler, where a Yes/No message box chooses between starting
''' over and quitting. Yes shows Form42 first and then swaps its record image for a new bitmap sized
''' to that picture box. The Graphics object used to fill the bitmap is disposed as soon as the fill
''' is done. No closes Form41. With either answer the form then closes itself.
''' </summary>
Public Class Form44

    Private Sub Form44_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim result As DialogResult = MessageBox.Show("・続ける時は，「はい」を" & vbLf & "　ただし，記録は消去されます。" & vbLf & vbLf & "・終了するときは「いいえ」を" & vbLf _
                                                 & "　ただし，関係のフォームは全てクローズされます。", "",
                                             MessageBoxButtons.YesNo,
                                             MessageBoxIcon.Asterisk)

        If result = DialogResult.Yes Then
            Form42.Show()
            ' On Yes, Form42's picture becomes plain pink and monsu restarts at 1.
            Dim im12 As New Bitmap(Form42.PictureBox1.Width, Form42.PictureBox1.Height)
            Dim g12 As Graphics = Graphics.FromImage(im12)
            g12.FillRectangle(Brushes.Pink, 0, 0, Form42.PictureBox1.Width, Form42.PictureBox1.Height)
            Form42.PictureBox1.Image = im12
            g12.Dispose()
            Form41.monsu = 1
        ElseIf result = DialogResult.No Then
            Form41.Close()
        End If
        Me.Close()
    End Sub
End Class
