''' <summary>
''' Builds, row by row, the worked solution of a linear equation in x as one bitmap shown in
''' PictureBox1, using coefficients, strings and a case number that Button1 copies from Form81's
''' members. Each row is drawn as text into the scratch bitmap bunvas. A band of bunvas is then
''' copied into mgaa, and mgaa is scaled onto canvas at that row's vertical offset. The steps must
''' run in this order because bunvas is wiped and reused for every row. The bun function draws a
''' signed integer or stacked fraction into mgbb and pastes it onto bunvas; the load handler shows a
''' scaled copy of Form81's picture, and the other buttons only open forms.
''' </summary>
Public Class Form83

    ''' <summary>
    ''' Final output surface; every row is scaled onto it, and it becomes PictureBox1's image at the
    ''' end of Button1_Click, which does not clear it first.
    ''' </summary>
    Public canvas As New Bitmap(1000, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Scratch bitmap where each row is composed; before each row it is wiped with white, either
    ''' across all 1000 columns or only the first 645.
    ''' </summary>
    Dim bunvas As New Bitmap(1000, 400)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)

    ''' <summary>
    ''' Staging bitmap: rows 30 to 129 of bunvas are copied to its top before it is scaled onto
    ''' canvas, so only that band of each row reaches the output.
    ''' </summary>
    Dim mgaa As New Bitmap(1000, 416)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Target of bun, holding one signed number or fraction before it is pasted into bunvas.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim img13 As New Bitmap(350, 80)
    Dim g13 As Graphics = Graphics.FromImage(img13)

    ''' <summary>
    ''' Pen for fraction bars drawn by bun.
    ''' </summary>
    Dim bunpen As New Pen(Color.Black, 4)

    ''' <summary>
    ''' All layout math assumes about 30 px per character for this 40-point font and 27 px per
    ''' character for fnt2, so positions drift if the fonts change.
    ''' </summary>
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    ''' <summary>
    ''' Used only for the letter x, which is drawn at y 15 instead of 23 so it lines up with the
    ''' upright digits.
    ''' </summary>
    Dim fnmoji As New Font("Times New Roman", 40, FontStyle.Italic Or FontStyle.Bold)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 30)

    Dim rnd As New Random

    ''' <summary>
    ''' Copies Form81's picture into a new bitmap, scales it into img13 at 400 by 80 with bicubic
    ''' filtering, then disposes only the copy.
    ''' </summary>
    Private Sub Form83_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim imgf81 As New Bitmap(Form81.PictureBox1.Image)
        g13.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g13.DrawImage(imgf81, 0, 0, 400, 80)
        imgf81.Dispose()
        PictureBox2.Image = img13
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Values are copied into locals because fa2 and ba1 are negated further down; the Integer
        ' copies leave Form81's fields unchanged.
        Dim fa1, fa2, ba1 As Integer

        fa1 = Form81.fa1
        fa2 = Form81.fa2
        ba1 = Form81.ba1

        Dim str1, str5, str6 As String
        Dim str2, str7 As String
        Dim str3 As String

        Dim k As Integer

        str1 = Form81.f1
        str5 = Form81.f2

        str2 = Form81.d1
        str3 = Form81.b1
        Dim da1, da2 As Integer
        da1 = Form81.da1
        da2 = Form81.da2

        Dim fa1u, fa1s As Integer
        fa1u = Form81.fa1u
        fa1s = Form81.fa1s

        Dim fa2u, fa2s As Integer
        fa2u = Form81.fa2u
        fa2s = Form81.fa2s
        Dim da1u, da1s As Integer
        da1u = Form81.da1u
        da1s = Form81.da1s
        Dim ba1u, ba1s As Integer
        ba1u = Form81.ba1u
        ba1s = Form81.ba1s

        Dim str4, str8 As String
        str7 = Form81.b2
        str4 = Form81.d2
        str6 = Form81.f2u

        Dim haba1, haba2 As Integer
        Dim bunsi, bunbo As Integer
        bunsi = Form81.kota1
        bunbo = Form81.kota3
        Dim ctbflag As Integer
        ctbflag = Form81.mt
        Dim moncase As Integer
        moncase = Form81.moncase

        Dim waru As Integer
        waru = Form81.waru

        ' Crop band of bunvas; the top 30 rows and everything below row 129 are dropped when a row
        ' is copied into mgaa.
        Dim sorace As New Rectangle(0, 30, 1000, 100)
        Dim tagetrectangle As New Rectangle(0, 0, sorace.Width, sorace.Height)

        Dim n, i As Integer

        n = 0
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        ggb.DrawString(waru.ToString, fnt2, Brushes.Red, n, 30)
        ' Heading width estimate at 27 px per digit, e.g. waru 12 gives k 54, so the following
        ' words start at x 54.
        k = waru.ToString.Length * 27
        ggb.DrawString("倍すると", fnt2, Brushes.Red, n + k, 30)
        g.DrawImage(bunvas, tagetrectangle, sorace, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 0, 380, 220)

        ' moncase selects one of three layouts for the equation before the brackets are removed.
        Select Case moncase
            ' Layout str1 x str3 = str5(x str4); when fa1 and ba1 are both 0, the left side
            ' becomes just 0 and the right side is str5 x str2 without brackets.
            Case 0
                n = 100
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                If fa1 = 0 And ba1 = 0 Then
                    ggb.DrawString("0=", fnt, Brushes.Black, n, 23)
                    i = str5.Length * 30
                    ggb.DrawString(str5, fnt, Brushes.Black, n + 60, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, n + i + 60, 15)
                    ggb.DrawString(str2, fnt, Brushes.Black, n + i + 90, 23)
                Else
                    ' With fa1 zero the x term is skipped and k stays 0, so everything after it
                    ' shifts left.
                    If fa1 = 0 Then
                        k = 0
                    Else
                        k = str1.Length * 30
                        ggb.DrawString(str1, fnt, Brushes.Black, n, 23)
                        ggb.DrawString("x", fnmoji, Brushes.Black, n + k, 15)
                    End If

                    ggb.DrawString(str3, fnt, Brushes.Black, n + k + 30, 23)
                    haba1 = str3.Length * 30
                    ' Each piece starts after the estimated widths of the pieces before it, e.g.
                    ' with n 100, str1 "2" (k 30) and str3 "+3" (haba1 60), the "=" lands at x
                    ' 220.
                    ggb.DrawString("=", fnt, Brushes.Black, n + k + haba1 + 30, 23)
                    i = str5.Length * 30
                    ggb.DrawString(str5 + "(", fnt, Brushes.Black, n + k + haba1 + 60, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, n + k + haba1 + i + 78, 15)
                    ggb.DrawString(str4 + ")", fnt, Brushes.Black, n + k + haba1 + i + 108, 23)
                End If

            ' Layout str1(x str7) = str5(x str4); the extra 18 and 40 px leave room for the
            ' opening bracket after str1.
            Case 1
                n = 100
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                If fa1 = 0 And ba1 = 0 Then
                    ggb.DrawString("0=", fnt, Brushes.Black, n, 23)
                    i = str5.Length * 30
                    ggb.DrawString(str5, fnt, Brushes.Black, n + 60, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, n + i + 60, 15)
                    ggb.DrawString(str7, fnt, Brushes.Black, n + i + 85, 23)
                Else
                    If fa1 = 0 Then
                        k = 0
                    Else
                        k = str1.Length * 30
                        ggb.DrawString(str1 + "(", fnt, Brushes.Black, n, 23)
                        ggb.DrawString("x", fnmoji, Brushes.Black, n + k + 18, 15)
                    End If

                    ggb.DrawString(str7 + ")", fnt, Brushes.Black, n + k + 30 + 18, 23)
                    haba1 = str7.Length * 30
                    ggb.DrawString("=", fnt, Brushes.Black, n + k + haba1 + 30 + 40, 23)
                    i = str5.Length * 30
                    ggb.DrawString(str5 + "(", fnt, Brushes.Black, n + k + haba1 + 60 + 40, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, n + k + haba1 + i + 78 + 36, 15)
                    ggb.DrawString(str4 + ")", fnt, Brushes.Black, n + k + haba1 + i + 108 + 40, 23)
                End If

            ' Layout str1 x str4(str6 x str7) = da1, a bracket nested inside a term, drawn without
            ' the zero checks used by the other cases.
            Case 2
                n = 100
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                k = str1.Length * 30
                ggb.DrawString(str1, fnt, Brushes.Black, n, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, n + k, 15)
                ggb.DrawString(str4 + "(" + str6, fnt, Brushes.Black, n + k + 30, 23)
                ' Width of the whole bracket prefix, so the inner x follows the opening bracket
                ' and str6.
                haba1 = (str4 + "(" + str6).Length * 30
                ggb.DrawString("x", fnmoji, Brushes.Black, n + k + haba1 + 10, 15)
                ggb.DrawString(str7 + ")", fnt, Brushes.Black, n + k + haba1 + 40, 23)
                haba2 = str7.Length * 30
                ggb.DrawString("=", fnt, Brushes.Black, n + k + haba1 + haba2 + 40 + 18, 23)
                ggb.DrawString(da1.ToString, fnt, Brushes.Black, n + k + haba1 + haba2 + 70 + 18, 23)

        End Select

        ' Equation rows are scaled to 500 by 260 and heading rows to 380 by 220, so equations
        ' appear larger than the red headings.
        g.DrawImage(bunvas, tagetrectangle, sorace, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 35, 500, 260)

        'ここからかっこをはずす
        n = 0
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        ggb.DrawString("かっこをはずすと", fnt2, Brushes.Red, n, 30)
        g.DrawImage(bunvas, tagetrectangle, sorace, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 70, 380, 220)

        ' Expanded form for moncase 2: the left side is right-aligned against the "=" at x 343 by
        ' subtracting widths leftwards, and da1 goes 30 px to its right.
        If moncase = 2 Then

            n = 343
            ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
            k = str1.Length * 30
            ggb.DrawString("=", fnt, Brushes.Black, n, 23)

            haba1 = str3.Length * 30
            ggb.DrawString(str3, fnt, Brushes.Black, n - haba1, 23)

            ggb.DrawString("x", fnmoji, Brushes.Black, n - haba1 - 30, 15)
            ' The negated fa2 gets an explicit "+" when positive, e.g. fa2 -4 draws "+4" at 60 px
            ' wide; zero or negative values carry their own sign.
            If fa2 * -1 > 0 Then
                haba2 = ("+" + (fa2 * -1).ToString).Length * 30
                ggb.DrawString("+" + (fa2 * -1).ToString, fnt, Brushes.Black, n - haba2 - haba1 - 30, 23)
            Else
                haba2 = (fa2 * -1).ToString.Length * 30
                ggb.DrawString((fa2 * -1).ToString, fnt, Brushes.Black, n - haba2 - haba1 - 30, 23)
            End If

            ggb.DrawString("x", fnmoji, Brushes.Black, n - haba2 - haba1 - 60, 15)
            ggb.DrawString(str1, fnt, Brushes.Black, n - haba2 - haba1 - k - 60, 23)
            ggb.DrawString(da1.ToString, fnt, Brushes.Black, n + 30, 23)
            g.DrawImage(bunvas, tagetrectangle, sorace, GraphicsUnit.Pixel)
            gg.DrawImage(mgaa, 0, 105, 500, 260)

        Else
            ' Other cases right-align the left side against the "=" at x 250 and start the right
            ' side 30 px after it.
            n = 250
            ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
            If fa1 = 0 And ba1 = 0 Then
                ggb.DrawString("0=", fnt, Brushes.Black, n - 30, 23)
                haba1 = str5.Length * 30
                ggb.DrawString(str5, fnt, Brushes.Black, n + 30, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, n + haba1 + 30, 15)
                ggb.DrawString(str2, fnt, Brushes.Black, n + haba1 + 60, 23)

            Else
                k = str1.Length * 30
                ggb.DrawString("=", fnt, Brushes.Black, n, 23)

                haba1 = str3.Length * 30
                ggb.DrawString(str3, fnt, Brushes.Black, n - haba1, 23)

                ' The str1 x term appears only when fa1 is nonzero; otherwise str3 stands alone
                ' before "=".
                If fa1 = 0 Then
                Else
                    ggb.DrawString("x", fnmoji, Brushes.Black, n - haba1 - 30, 15)
                    ggb.DrawString(str1, fnt, Brushes.Black, n - haba1 - k - 30, 23)
                End If


                haba1 = str5.Length * 30
                ggb.DrawString(str5, fnt, Brushes.Black, n + 30, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, n + haba1 + 30, 15)
                ggb.DrawString(str2, fnt, Brushes.Black, n + haba1 + 60, 23)
            End If
            g.DrawImage(bunvas, tagetrectangle, sorace, GraphicsUnit.Pixel)
            gg.DrawImage(mgaa, 0, 105, 500, 260)
        End If

        n = 0
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        ggb.DrawString("文字がある項は左辺に，数の項は右辺に移項する", fnt2, Brushes.Red, n, 30)
        g.DrawImage(bunvas, tagetrectangle, sorace, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 140, 380, 220)

        n = 250
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 111)

        ' From here fa2 holds the negated value, which the collected row later adds to fa1.
        fa2 = fa2 * -1

        ' Coefficient text for the moved x term: 1 and -1 become bare signs, so the row shows "+x"
        ' or "-x"; other values keep an explicit sign (3 gives "+3"), and 0 gives "0".
        If fa2 > 0 Then
            If fa2 = 1 Then
                str5 = "+"
            Else
                str5 = "+" + fa2.ToString
            End If
        Else
            If fa2 = -1 Then
                str5 = "-"
            Else
                str5 = fa2.ToString
            End If
        End If

        If fa1 = 0 And ba1 = 0 Then
            ggb.DrawString("=", fnt, Brushes.Black, n, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, n - 30, 15)
            haba1 = str5.Length * 30
            ggb.DrawString(str5, fnt, Brushes.Black, n - haba1 - 30, 23)

            ' An empty str2 is shown as "0" so the right side is not blank.
            If str2 = "" Then
                str2 = "0"
            End If
            ggb.DrawString(str2, fnt, Brushes.Black, n + 30, 23)

        Else
            ggb.DrawString("=", fnt, Brushes.Black, n, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, n - 30, 15)
            k = str5.Length * 30
            ggb.DrawString(str5, fnt, Brushes.Black, n - k - 30, 23)
            If fa1 = 0 Then
            Else
                ggb.DrawString("x", fnmoji, Brushes.Black, n - k - 30 - 30, 15)
                haba1 = str1.Length * 30
                ggb.DrawString(str1, fnt, Brushes.Black, n - k - haba1 - 60, 23)

            End If

            If str2 = "" Then
                str2 = "0"
            End If

            ggb.DrawString(str2, fnt, Brushes.Black, n + 30, 23)

            ' ba1 is negated both for display and for the sum in the next row, e.g. 5 draws "-5",
            ' while 0 draws nothing.
            ba1 = ba1 * -1
            If ba1 > 0 Then
                str3 = "+" + ba1.ToString
            Else
                str3 = ba1.ToString
            End If
            If ba1 = 0 Then
                str3 = ""
            End If
            haba1 = str2.Length * 30
            ggb.DrawString(str3, fnt, Brushes.Black, n + haba1 + 30, 23)

        End If

        g.DrawImage(bunvas, tagetrectangle, sorace, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 175, 500, 260)

        n = 250
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)

        ggb.DrawString("=", fnt, Brushes.Black, n, 23)
        ggb.DrawString("x", fnmoji, Brushes.Black, n - 30, 15)

        ' The collected row uses the negated values, e.g. fa1 5, original fa2 2, da1 9 and
        ' original ba1 3 give "3x = 6".
        k = (fa1 + fa2).ToString.Length * 30

        ggb.DrawString((fa1 + fa2).ToString, fnt, Brushes.Black, n - k - 30, 23) '文字の残る数(左)
        ggb.DrawString((da1 + ba1).ToString, fnt, Brushes.Black, n + 30, 23)

        g.DrawImage(bunvas, tagetrectangle, sorace, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 210, 500, 260)

        n = 250
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)

        ggb.DrawString("=", fnt, Brushes.Black, n, 23)
        ggb.DrawString("x", fnmoji, Brushes.Black, n - 30, 15)

        ' The answer row draws Form81's kota1 over kota3 rather than deriving it from the sums
        ' above; fu 1 suppresses a plus sign, and "0" means no trailing letter.
        bun(n + 30, 0, bunsi, bunbo, 1, "0")

        ' bunvas is scaled directly rather than through the mgaa crop, because bun places the
        ' numerator at y 0, which the band starting at row 30 would cut off.
        gg.DrawImage(bunvas, 0, 245, 500, 260)

        PictureBox1.Image = canvas

    End Sub

    ''' <summary>
    ''' Draws buna over bunb into mgbb, pastes mgbb onto bunvas at (xx, yy), and returns the x just
    ''' past the drawing, measured inside mgbb rather than from xx. fu 0 suppresses the sign, fu 1
    ''' shows only a minus, and any other fu also shows a plus; moji "0" means no letter.
    ''' </summary>
    Function bun(xx As Integer, yy As Integer, buna As Integer, bunb As Integer, fu As Integer, moji As String) As Integer   ' x,y,分子、分母

        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)

        Dim fugouhaba, tugix, bunhaba, sabun, fugou As Integer

        Dim bunsi As String
        Dim bunbo As String
        bunsi = Math.Abs(buna).ToString
        bunbo = Math.Abs(bunb).ToString
        ' The sign is negative only when exactly one of the two is negative; a zero numerator or
        ' denominator counts as positive.
        If buna * bunb >= 0 Then
            fugou = 1
        Else
            fugou = -1
        End If

        If fu = 0 Then
            fugouhaba = 0
        Else
            If fugou = -1 Then
                gb.DrawString("-", fnt, Brushes.Black, 0, 23)
                fugouhaba = 35
            Else
                If fu = 1 Then
                    fugouhaba = 0
                Else
                    gb.DrawString("+", fnt, Brushes.Black, 0, 23)
                    fugouhaba = 35
                End If
            End If
        End If

        ' A denominator of ±1 prints as an integer, and a coefficient of 1 followed by a letter is
        ' omitted, so 1x shows as x.
        If Math.Abs(bunb) = 1 Then
            If CDbl(bunsi) = 1 Then
                If moji = "0" Then
                    gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23)
                    bunhaba = bunsi.Length * 30
                    tugix = fugouhaba + bunhaba
                Else
                    tugix = fugouhaba
                End If
            Else

                gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23)
                bunhaba = bunsi.Length * 30
                tugix = fugouhaba + bunhaba
            End If

        Else
            If buna = 0 Then
                gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23)
                tugix = 30
            Else
                If buna = 0 Then
                    gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23)
                    tugix = 30
                Else
                    ' Centers the shorter of numerator and denominator over the longer, e.g. "3"
                    ' over "12" gives sabun 15, bunhaba 73, a bar from fugouhaba+5 to fugouhaba+73
                    ' at y 50, and tugix fugouhaba+69.
                    sabun = Math.Abs(bunbo.Length - bunsi.Length) * 30 / 2

                    If bunsi.Length <= bunbo.Length Then
                        gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba, 45)
                        gb.DrawString(bunsi, fnt, Brushes.Black, 3 + sabun + fugouhaba, 0)
                        bunhaba = bunbo.Length * 30 + 13
                    Else
                        gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba + sabun, 45)
                        gb.DrawString(bunsi, fnt, Brushes.Black, 3 + fugouhaba, 0)
                        bunhaba = bunsi.Length * 30 + 13
                    End If
                    gb.DrawLine(bunpen, 5 + fugouhaba, 50, fugouhaba + bunhaba, 50)
                    tugix = fugouhaba + bunhaba - 4
                End If
            End If
        End If

        ' The letter is drawn at tugix, and the returned position adds its width plus 10 px of
        ' padding.
        If moji = "0" Then
        Else

            gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
            tugix = tugix + moji.Length * 30 + 10
        End If

        ' mgbb is pasted whole, so its full 350 by 160 area lands on bunvas from (xx, yy).
        ggb.DrawImage(mgbb, xx, yy)
        Return tugix

    End Function


    ''' <summary>
    ''' This and the following button handlers only show other forms' default instances and leave
    ''' the drawing state untouched.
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
