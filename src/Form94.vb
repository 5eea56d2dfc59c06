''' <summary>
''' Acts only in Load, asking through a Yes/No message box whether to carry on or stop. Yes opens
''' Form92 before its picture is touched, then installs a newly filled bitmap sized to that picture
''' box and disposes the Graphics used for the fill. No closes Form91. Either way the form closes
''' itself afterwards.
''' </summary>
Public Class Form94

    Private Sub Form94_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim result As DialogResult = MessageBox.Show("・続ける時は，「はい」を" & vbLf & "　ただし，記録は消去されます。" & vbLf & vbLf & "・終了するときは「いいえ」を" & vbLf _
                                                 & "　ただし，関係のフォームは全てクローズされます。", "",
                                             MessageBoxButtons.YesNo,
                                             MessageBoxIcon.Asterisk)

        If result = DialogResult.Yes Then
            Form92.Show()
            ' On Yes, Form92's picture becomes plain pink and monsu restarts at 1.
            Dim im12 As New Bitmap(Form92.PictureBox1.Width, Form92.PictureBox1.Height)
            Dim g12 As Graphics = Graphics.FromImage(im12)
            g12.FillRectangle(Brushes.Pink, 0, 0, Form92.PictureBox1.Width, Form92.PictureBox1.Height)
            Form92.PictureBox1.Image = im12
            g12.Dispose()
            Form91.monsu = 1
        ElseIf result = DialogResult.No Then
            Form91.Close()
        End If
        Me.Close()
    End Sub
End Class
