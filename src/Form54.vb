''' <summary>
''' Does everything in Load: a Yes/No box offers a restart or an exit. On Yes it shows Form52 first,
''' then replaces that form's picture with a new bitmap the size of its picture box, filled through
''' a Graphics object that is disposed right after. On No it closes Form51. The form closes itself
''' whichever answer is given.
''' </summary>
Public Class Form54

    Private Sub Form54_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim result As DialogResult = MessageBox.Show("・続ける時は，「はい」を" & vbLf & "　ただし，記録は消去されます。" & vbLf & vbLf & "・終了するときは「いいえ」を" & vbLf _
                                                 & "　ただし，関係のフォームは全てクローズされます。", "",
                                             MessageBoxButtons.YesNo,
                                             MessageBoxIcon.Asterisk)

        If result = DialogResult.Yes Then
            Form52.Show()
            ' On Yes, Form52's picture becomes plain pink and monsu restarts at 1.
            Dim im12 As New Bitmap(Form52.PictureBox1.Width, Form52.PictureBox1.Height)
            Dim g12 As Graphics = Graphics.FromImage(im12)
            g12.FillRectangle(Brushes.Pink, 0, 0, Form52.PictureBox1.Width, Form52.PictureBox1.Height)
            Form52.PictureBox1.Image = im12
            g12.Dispose()
            Form51.monsu = 1
        ElseIf result = DialogResult.No Then
            Form51.Close()
        End If
        Me.Close()
    End Sub
End Class
