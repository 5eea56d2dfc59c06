''' <summary>
''' Drill 5's solution window: the equation is multiplied by Form51's mt, transposed and solved,
''' one row per step.
''' </summary>
Public Class Form53
    ''' <summary>
    ''' The finished solution image. Each step is drawn into it as one row, and Button1_Click hands
    ''' it to PictureBox1 at the end.
    ''' </summary>
    Public canvas As New Bitmap(1000, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' A scratch strip where every row is laid out at full size before it is copied or scaled onto
    ''' canvas.
    ''' </summary>
    Dim bunvas As New Bitmap(1000, 400)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    ''' <summary>
    ''' Takes the 100 px band of bunvas that starts 30 px down (rec1), so row text drawn at y 23 to
    ''' 30 lands near the top of mgaa.
    ''' </summary>
    Dim mgaa As New Bitmap(1000, 416)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Holds the single term that bun builds, until bun stamps it onto bunvas.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim img13 As New Bitmap(350, 80)
    Dim g13 As Graphics = Graphics.FromImage(img13)
    Dim bunpen As New Pen(Color.Black, 4)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40) : Dim fnmoji As New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 30) : Dim rnd As New Random
    Private Sub Form53_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Form51.PictureBox1 must already hold an image.
        Dim imgf51 As Bitmap = New Bitmap(Form51.PictureBox1.Image)
        g13.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        ' The copy is 400 px wide but img13 is only 350 px, so the rightmost 50 px of the scaled
        ' copy are clipped.
        g13.DrawImage(imgf51, 0, 0, 400, 80)
        PictureBox2.Image = img13
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim hh1 As Integer = Form51.fa1 : Dim hh2 As Integer = Form51.fa2 : Dim dd1 As Integer = Form51.ba1
        Dim mf1 As String = Form51.f1 : Dim mf2 As String = Form51.f2 : Dim md1 As String = Form51.d1 : Dim mb1 As String = Form51.b1
        Dim aad1 As Integer = Form51.da1
        Dim lk1 As Integer = Form51.kota1 : Dim lk2 As Integer = Form51.kota3
        Dim bm As Integer = Form51.mt
        Dim rec1 As New Rectangle(0, 30, 1000, 100)
        Dim rec2 As New Rectangle(0, 0, rec1.Width, rec1.Height)
        Dim x0a As Integer = 0
        Dim xh0 As Integer
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        ggb.DrawString("式を" & bm.ToString & "倍すると", fnt2, Brushes.Red, x0a, 30)
        g.DrawImage(bunvas, rec2, rec1, GraphicsUnit.Pixel)
        ' Scaling the whole 1000×416 mgaa to 380×220 shrinks the 100 px band to about 53 px.
        ' Equation rows use 500×260, about 62 px, so instruction rows come out smaller.
        gg.DrawImage(mgaa, 0, 0, 380, 220)
        Dim x0b As Integer = 250
        Dim xb0 As Integer
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
        ' Form51's fa1 and fa2 are never 0, so both sides always have an x term. The left side ends
        ' at the "=": with mb1 "+5" and mf1 "3", mb1 starts at 190, x at 160, mf1 at 130.
        xh0 = mf1.Length * 30 : ggb.DrawString("=", fnt, Brushes.Black, x0b, 23)
        xb0 = mb1.Length * 30 : ggb.DrawString(mb1, fnt, Brushes.Black, x0b - xb0, 23)
        ggb.DrawString("x", fnmoji, Brushes.Black, x0b - xb0 - 30, 15) : ggb.DrawString(mf1, fnt, Brushes.Black, x0b - xb0 - xh0 - 30, 23)
        ' The right side runs forward from the "=": mf2 at 280, then x after mf2's width, then md1
        ' 30 px further on. With mf2 "2", x lands at 310 and md1 at 340.
        xb0 = mf2.Length * 30 : ggb.DrawString(mf2, fnt, Brushes.Black, x0b + 30, 23) : ggb.DrawString("x", fnmoji, Brushes.Black, x0b + xb0 + 30, 15)
        ggb.DrawString(md1, fnt, Brushes.Black, x0b + xb0 + 60, 23)
        g.DrawImage(bunvas, rec2, rec1, GraphicsUnit.Pixel) : gg.DrawImage(mgaa, 0, 35, 500, 260)
        Dim x0c As Integer = 0
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        ggb.DrawString("文字がある項は左辺に，数の項は右辺に移項する", fnt2, Brushes.Red, x0c, 30)
        g.DrawImage(bunvas, rec2, rec1, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 70, 380, 220)
        Dim x0d As Integer = 250
        Dim xh0d As Integer
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 111)
        ' Moving the right side's x term to the left flips its sign, so the sign text is rebuilt.
        ' A coefficient of ±1 shows only its sign: fa2 1 becomes "-", and fa2 -3 becomes "+3".
        hh2 = hh2 * -1
        If hh2 > 0 Then
            If hh2 = 1 Then
                mf2 = "+"
            Else
                mf2 = "+" + hh2.ToString
            End If
        Else
            If hh2 = -1 Then
                mf2 = "-"
            Else
                mf2 = hh2.ToString
            End If
        End If
        ' This row is right-aligned to the "=" at 250. x sits at 220, the moved term goes before
        ' it, then a second x, then mf1, each placed by the width of the text to its right.
        ggb.DrawString("=", fnt, Brushes.Black, x0d, 23) : ggb.DrawString("x", fnmoji, Brushes.Black, x0d - 30, 15) : xh0d = mf2.Length * 30
        ggb.DrawString(mf2, fnt, Brushes.Black, x0d - xh0d - 30, 23)
        ggb.DrawString("x", fnmoji, Brushes.Black, x0d - xh0d - 60, 15) : xh0 = mf1.Length * 30
        ggb.DrawString(mf1, fnt, Brushes.Black, x0d - xh0d - xh0 - 60, 23)
        ' An empty md1 would leave the right side bare, so "0" is drawn in its place.
        If md1 = "" Then md1 = "0"
        ggb.DrawString(md1, fnt, Brushes.Black, x0d + 30, 23)
        ' The left side's constant moves right with its sign flipped. A positive value gets an
        ' explicit "+", and a value of 0 drops the term, so nothing follows md1.
        dd1 = dd1 * -1
        If dd1 > 0 Then
            mb1 = "+" + dd1.ToString
        Else
            mb1 = dd1.ToString
        End If
        If dd1 = 0 Then mb1 = ""
        ' mb1 starts just past md1's text, at 30 px per character after x 280.
        xb0 = md1.Length * 30
        ggb.DrawString(mb1, fnt, Brushes.Black, x0d + xb0 + 30, 23)
        g.DrawImage(bunvas, rec2, rec1, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 105, 500, 260)
        Dim x0 As Integer = 250
        Dim xx0 As Integer
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
        ' hh2 and dd1 are negated by now; hh1 3, hh2 2, aad1 1 and dd1 -5 give 5x = -4.
        ggb.DrawString("=", fnt, Brushes.Black, x0, 23) : ggb.DrawString("x", fnmoji, Brushes.Black, x0 - 30, 15) : xx0 = (hh1 + hh2).ToString.Length * 30
        ggb.DrawString((hh1 + hh2).ToString, fnt, Brushes.Black, x0 - xx0 - 30, 23) : ggb.DrawString((aad1 + dd1).ToString, fnt, Brushes.Black, x0 + 30, 23)
        g.DrawImage(bunvas, rec2, rec1, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 140, 500, 260)
        ' The answer row: bun stamps kota1 over kota3 at x 280 on bunvas. That strip then goes
        ' straight onto canvas at y 175 instead of passing through the 30 px band of mgaa.
        Dim x0x As Integer = 250
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
        ggb.DrawString("=", fnt, Brushes.Black, x0x, 23) : ggb.DrawString("x", fnmoji, Brushes.Black, x0x - 30, 15)
        ' With fu 1 a sign is drawn only when the value is negative, and moji "0" adds no letter.
        bun(x0x + 30, 0, lk1, lk2, 1, "0")
        gg.DrawImage(bunvas, 0, 175, 500, 260)
        PictureBox1.Image = canvas
    End Sub
    ''' <summary>
    ''' Draws one signed term, either a whole number or a fraction, into mgbb, stamps it onto bunvas
    ''' at (xx, yy), and returns the x just past it. fu 0 never draws a sign, fu 1 draws only "-",
    ''' and any other fu draws "-" or "+"; a drawn sign takes 35 px.
    ''' </summary>
    Function bun(ByVal xx As Integer, ByVal yy As Integer, ByVal buna As Integer, ByVal bunb As Integer, ByVal fu As Integer, ByVal moji As String) As Integer
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim bunsi As String = Math.Abs(buna).ToString : Dim bunbo As String = Math.Abs(bunb).ToString : Dim buntorui As String
        Dim fugouhaba As Integer
        Dim bunhaba As Integer : Dim tugix As Integer : Dim fugou As Integer
        ' The sign comes from the product, so -3 over 4 and 3 over -4 are both negative, and a
        ' numerator of 0 counts as positive.
        If buna * bunb >= 0 Then fugou = 1 Else fugou = -1
        If fu = 0 Then
            fugouhaba = 0
        Else
            If fugou = -1 Then
                gb.DrawString("-", fnt, Brushes.Black, 0, 23) : fugouhaba = 35
            Else
                If fu = 1 Then
                    fugouhaba = 0
                Else
                    gb.DrawString("+", fnt, Brushes.Black, 0, 23)
                    fugouhaba = 35
                End If
            End If
        End If
        ' A denominator of magnitude 1 gives a whole number with no fraction bar.
        If Math.Abs(bunb) = 1 Then
            ' The string is converted so it can be compared with the number 1. When a letter
            ' follows, the 1 is left out and the term is just the letter.
            If bunsi = 1 Then
                If moji = "0" Then
                    gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23) : bunhaba = bunsi.Length * 30 : tugix = fugouhaba + bunhaba
                Else
                    tugix = fugouhaba
                End If
            Else
                gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23) : bunhaba = bunsi.Length * 30 : tugix = fugouhaba + bunhaba
            End If
        Else
            ' A zero numerator is drawn as a plain "0" and returns 30, whatever sign width was
            ' used.
            If buna = 0 Then
                gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23) : tugix = 30
            Else
                If buna = 0 Then
                    gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23) : tugix = 30
                Else
                    ' sabun centres the shorter of numerator and denominator by half the
                    ' difference in their widths. For 7 over 100 it gives |1 - 3| × 30 / 2 = 30.
                    Dim sabun As Integer = Math.Abs(bunbo.Length - bunsi.Length) * 30 / 2
                    If bunsi.Length <= bunbo.Length Then
                        ' The numerator sits at y 0 and the denominator at y 45, on either side of
                        ' the bar drawn at y 50.
                        gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba, 45) : gb.DrawString(bunsi, fnt, Brushes.Black, 3 + sabun + fugouhaba, 0)
                        bunhaba = bunbo.Length * 30 + 13
                    Else
                        gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba + sabun, 45) : gb.DrawString(bunsi, fnt, Brushes.Black, 3 + fugouhaba, 0)
                        bunhaba = bunsi.Length * 30 + 13
                    End If
                    gb.DrawLine(bunpen, 5 + fugouhaba, 50, fugouhaba + bunhaba, 50)
                    ' The next item starts 4 px before the bar's end, which is the longer number's
                    ' width plus 9 px after the sign.
                    tugix = fugouhaba + bunhaba - 4
                End If
            End If
        End If
        ' "0" marks no letter; a letter moves tugix on by 30 per character plus 10.
        If moji = "0" Then
        Else
            ' The letter uses the italic font and is drawn 8 px higher than the digits, at y 15
            ' against 23.
            gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
            tugix += moji.Length * 30 + 10
        End If
        ' The returned x is measured from the left edge of mgbb, not from xx, so a caller must add
        ' xx to place anything after the term.
        ggb.DrawImage(mgbb, xx, yy) : Return tugix
    End Function
    ''' <summary>
    ''' Each of the remaining buttons only shows another form. Button7 opens Form56, which is an
    ''' empty class.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form16.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Form17.Show()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Form28.Show()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Form27.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Form26.Show()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Form56.Show()
    End Sub
End Class
