' Fades the image held by PictureBox2 into PictureBox1, from dark to full brightness over 100
' steps, and then asks whether to continue or quit. Continuing shows Form82 with a blank white
' picture and sets Form81.monsu to 1. Quitting closes Form81. After either answer this form
' closes. PictureBox1 follows the form's size, so the fade fills the window.
Imports System.Drawing
Imports System.Drawing.Imaging
Public Class Form84
    Public Declare Function timeGetTime Lib "winmm.dll" () As UInteger
    ''' <summary>
    ''' Busy-waits against the winmm millisecond counter and pumps messages with DoEvents so the
    ''' form repaints and keeps responding between fade frames.
    ''' </summary>
    Private Sub Wait(ByVal waittime As Long)
        Dim StartTime As Long
        'スタート時間
        StartTime = timeGetTime()
        'もし、waittime(ミリ秒）たっていたら、ループを抜ける
        Do While timeGetTime() - StartTime < waittime
            'ループの中で次の実行
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub
    Private Sub form84_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the picture box the same size as the form, because the fade bitmaps take their
        ' size from PictureBox1 when the fade starts.
        Me.PictureBox1.Width = Me.Width
        Me.PictureBox1.Height = Me.Height
    End Sub

    Public Sub jikou()
        ' Wait lets clicks through, so a second press would start a second fade that asks its
        ' question again after this run has answered and closed the form.
        Button1.Enabled = False
        Dim img2 As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g2 As Graphics = Graphics.FromImage(img2)

        Dim img3 As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g3 As Graphics = Graphics.FromImage(img3)
        ' The source is stretched once into img3, so every frame redraws the same scaled picture.
        g3.DrawImage(PictureBox2.Image, 0, 0, PictureBox1.Width, PictureBox1.Height)

        Dim cm As New ColorMatrix
        Dim r As New Rectangle(0, 0, img3.Width, img3.Height)
        Dim ia As New ImageAttributes


        For i = 1 To 100
            ' Step i scales red, green and blue by i/100 while alpha stays 1. For example, i = 25
            ' draws at a quarter brightness and i = 100 at full brightness.
            cm.Matrix00 = i / 100.0F
            cm.Matrix11 = i / 100.0F
            cm.Matrix22 = i / 100.0F
            cm.Matrix33 = 1
            cm.Matrix44 = 1
            ia.SetColorMatrix(cm)

            ' Each frame is drawn over the whole of img2.
            g2.DrawImage(img3, r, 0, 0, img3.Width, img3.Height, GraphicsUnit.Pixel, ia)
            PictureBox1.Image = img2
            ' 100 steps of about 100 ms make the fade last roughly ten seconds.
            Wait(100)
        Next


        img3.Dispose()
        g3.Dispose()
        g2.Dispose()
        Dim dlg As DialogResult = MessageBox.Show("・続ける時は，「はい」を" & vbLf & "　ただし，記録は消去されます。" & vbLf & vbLf & "・終了するときは「いいえ」を" & vbLf & "　ただし，関係のフォームは全てクローズされます。", "", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
        If dlg = Windows.Forms.DialogResult.Yes Then
            Form82.Show()

            'Form82がロードされ、含まれるPictureBox1の大きさが設定された後なら以下のコードは不要
            Dim img As New Bitmap(Form82.PictureBox1.Width, Form82.PictureBox1.Height)
            Dim g As Graphics = Graphics.FromImage(img)
            'ここでは白で塗りつぶす
            g.FillRectangle(Brushes.White, 0, 0, Form82.PictureBox1.Width, Form82.PictureBox1.Height)

            Form82.PictureBox1.Image = img
            g.Dispose()
            Form81.monsu = 1
        ElseIf dlg = Windows.Forms.DialogResult.No Then
            'フォームを閉じる(終了する)
            Form81.Close()
        End If
        ' This runs after either answer, so the form closes whether Yes or No was chosen.
        Me.Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        jikou()

    End Sub
End Class
