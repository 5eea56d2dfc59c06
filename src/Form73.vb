''' <summary>
''' Renders a worked, step-by-step solution of a linear equation in x as a picture, using integers
''' and pre-formatted term strings read from Form71. On load it copies Form71's picture into a small
''' preview. Button1 then builds each line on the full-size buffer bunvas, copies a 100-pixel band
''' of it into mgaa, and draws that scaled into canvas at an increasing vertical offset, so canvas
''' ends up holding the headings and equation lines stacked top to bottom. The helper bun lays out a
''' signed number or fraction on mgbb and pastes it into bunvas, and the last step uses it for the
''' value of x. Text positions come from character counts multiplied by fixed pixel widths, not from
''' measured string sizes.
''' </summary>
Public Class Form73
    ''' <summary>
    ''' Final composed picture shown in PictureBox1. Each stage of Button1 draws onto it at its own
    ''' vertical offset, and nothing in this form clears it, so a second click paints over the first
    ''' result.
    ''' </summary>
    Public canvas As New Bitmap(1000, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Full-size work buffer for one line. Each stage whites out the area it uses before drawing,
    ''' because text from earlier stages would otherwise remain in it.
    ''' </summary>
    Dim bunvas As New Bitmap(1000, 400)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    ''' <summary>
    ''' Staging image. The band y 30 to 130 of bunvas is copied to its top, then the whole 1000x416
    ''' image is scaled into canvas, so a line drawn into a 500x260 target lands at half width and
    ''' 0.625 of its height.
    ''' </summary>
    Dim mgaa As New Bitmap(1000, 416)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Scratch image for one fraction, built by bun or bunsiki before it is pasted into bunvas.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)        '漢字画像の準備
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim img13 As New Bitmap(350, 80)
    Dim g13 As Graphics = Graphics.FromImage(img13)

    Dim bunpen As Pen = New Pen(Color.Black, 4)
    ''' <summary>
    ''' Offsets for this font are computed as string length times 30 pixels, so each character is
    ''' treated as 30 px wide.
    ''' </summary>
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As New Font("Times New Roman", 40, FontStyle.Italic Or FontStyle.Bold)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 30)
    Dim rnd As New Random()
    Private Sub Form73_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' New Bitmap makes a copy, so the preview does not hold the image owned by Form71's
        ' picture box. The copy is disposed once it has been drawn at 400x80 with bicubic
        ' resampling.
        Dim imgf71 As New Bitmap(Form71.PictureBox1.Image)      '作りたいグラフの準備
        g13.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g13.DrawImage(imgf71, 0, 0, 400, 80)
        imgf71.Dispose()
        PictureBox2.Image = img13

    End Sub

    ''' <summary>
    ''' Reads the equation's parts from Form71 and draws the stages in order: a heading, the
    ''' equation with parentheses removed, a second heading, the transposed equation, the combined
    ''' equation, and x as a fraction. The integers drive the arithmetic, while fx1, fx2, dx1 and
    ''' bx1 are drawn as given until they are rebuilt below.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim faa1 As Integer = Form71.fa1
        Dim faa2 As Integer = Form71.fa2
        Dim baa1 As Integer = Form71.ba1
        Dim fx1 As String = Form71.f1
        Dim fx2 As String = Form71.f2
        Dim dx1 As String = Form71.d1
        Dim bx1 As String = Form71.b1
        Dim da1 As Integer = Form71.da1
        Dim da2 As Integer = Form71.da2
        Dim fa1u As Integer = Form71.fa1u       '分子分母の分母
        Dim fa1s As Integer = Form71.fa1s
        Dim fa2u As Integer = Form71.fa2u
        Dim fa2s As Integer = Form71.fa2s
        Dim da1u As Integer = Form71.da1u
        Dim da1s As Integer = Form71.da1s
        Dim ba1u As Integer = Form71.ba1u
        Dim ba1s As Integer = Form71.ba1s
        Dim kota1 As Integer = Form71.kota1     '係数の個数
        Dim kota3 As Integer = Form71.kota3     '数の個数
        Dim moncase2 As Integer = Form71.mt
        Dim moncase As Integer = Form71.moncase

        Dim srcR As New Rectangle(0, 30, 1000, 100)
        Dim dstR As New Rectangle(0, 0, srcR.Width, srcR.Height)

        Dim mmojiti As Integer
        Dim fxl As Integer
        Dim bxl As Integer
        Dim seigen As Integer

        mmojiti = 0
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        ggb.DrawString("かっこをはずすと", fnt2, Brushes.Red, mmojiti, 30)
        g.DrawImage(bunvas, dstR, srcR, GraphicsUnit.Pixel)
        ' Headings are scaled into 380x220 instead of the 500x260 used for equations, so they
        ' render smaller.
        gg.DrawImage(mgaa, 0, 0, 380, 220)
        ' In case 2 both x terms sit on the left, laid out right to left from the equals sign at
        ' 343: bx1, x, the negated faa2, x, then fx1, with da1 to the right. Example: bx1 "+5",
        ' faa2 -2, fx1 "3" place bx1 at 283, x at 253, "+2" at 193, x at 163 and "3" at 133.
        If moncase = 2 Then
            mmojiti = 343                                           '等号の位置
            ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
            fxl = fx1.Length * 30
            ggb.DrawString("=", fnt, Brushes.Black, mmojiti, 23)
            bxl = bx1.Length * 30
            ggb.DrawString(bx1, fnt, Brushes.Black, mmojiti - bxl, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, (mmojiti - bxl - 30), 15)
            ' ToString already writes a minus for negatives, so only positive values get an
            ' explicit "+". Zero is drawn as "0".
            If faa2 * -1 > 0 Then
                seigen = ("+" + (faa2 * -1).ToString).Length * 30
                ggb.DrawString(("+" + (faa2 * -1).ToString), fnt, Brushes.Black, (mmojiti - seigen - bxl - 30), 23)
            Else
                seigen = (faa2 * -1).ToString.Length * 30
                ggb.DrawString((faa2 * -1).ToString, fnt, Brushes.Black, (mmojiti - seigen - bxl - 30), 23)
            End If
            ggb.DrawString("x", fnmoji, Brushes.Black, (mmojiti - seigen - bxl - 60), 15)
            ggb.DrawString(fx1, fnt, Brushes.Black, (mmojiti - seigen - bxl - fxl - 60), 23)
            ggb.DrawString(da1.ToString, fnt, Brushes.Black, (mmojiti + 30), 23)
            g.DrawImage(bunvas, dstR, srcR, GraphicsUnit.Pixel)
            gg.DrawImage(mgaa, 0, 35, 500, 260)                             '解説１　かっこを外した場合
        Else
            ' Other cases keep both sides: fx1 x and bx1 on the left, with the x term dropped when
            ' faa1 is 0, and fx2 x then dx1 on the right. The equals sign is at 250.
            mmojiti = 250                                           '等号の位置
            ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
            ' When both left-side values are zero, the left side is written as a literal 0.
            If faa1 = 0 And baa1 = 0 Then                                     'かっこをはずして解説
                ggb.DrawString("0=", fnt, Brushes.Black, (mmojiti - 30), 23)
                seigen = fx2.Length * 30
                ggb.DrawString(fx2, fnt, Brushes.Black, (mmojiti + 30), 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, (mmojiti + seigen + 30), 15)
                ggb.DrawString(dx1, fnt, Brushes.Black, (mmojiti + seigen + 60), 23)
            Else
                fxl = fx1.Length * 30
                ggb.DrawString("=", fnt, Brushes.Black, mmojiti, 23)
                bxl = bx1.Length * 30
                ggb.DrawString(bx1, fnt, Brushes.Black, mmojiti - bxl, 23)
                If faa1 = 0 Then
                Else
                    ggb.DrawString("x", fnmoji, Brushes.Black, mmojiti - bxl - 30, 15)
                    ggb.DrawString(fx1, fnt, Brushes.Black, mmojiti - bxl - fxl - 30, 23)
                End If
                seigen = fx2.Length * 30
                ggb.DrawString(fx2, fnt, Brushes.Black, (mmojiti + 30), 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, (mmojiti + seigen + 30), 15)
                ggb.DrawString(dx1, fnt, Brushes.Black, (mmojiti + seigen + 60), 23)
            End If
            g.DrawImage(bunvas, dstR, srcR, GraphicsUnit.Pixel)
            gg.DrawImage(mgaa, 0, 35, 500, 260)                             '解説１　かっこを外した場合
        End If
        ' Second heading, drawn into its own band at canvas offset 70.
        mmojiti = 0
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        ggb.DrawString("文字がある項は左辺に，数の項は右辺に移項する", fnt2, Brushes.Red, mmojiti, 30)
        g.DrawImage(bunvas, dstR, srcR, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 70, 380, 220)
        '----------------------------------
        mmojiti = 250                                           '等号の位置
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 111)
        ' Moving the right-hand x term to the left flips its sign, and fx2 is rebuilt from the new
        ' value. A coefficient of 1 shows only "+" and -1 shows only "-". faa2 stays negated for
        ' the combined stage below.
        faa2 = faa2 * -1
        If faa2 > 0 Then
            If faa2 = 1 Then
                fx2 = "+"
            Else
                fx2 = "+" + faa2.ToString
            End If
        Else
            If faa2 = -1 Then
                fx2 = "-"
            Else
                fx2 = faa2.ToString
            End If
        End If
        '------------------------------------------
        If faa1 = 0 And baa1 = 0 Then
            ggb.DrawString("=", fnt, Brushes.Black, mmojiti, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, mmojiti - 30, 15)
            seigen = fx2.Length * 30
            ggb.DrawString(fx2, fnt, Brushes.Black, (mmojiti - seigen - 30), 23)
            ' An empty dx1 is shown as 0 so the right side is never blank.
            If dx1 = "" Then
                dx1 = "0"
            End If
            ggb.DrawString(dx1, fnt, Brushes.Black, (mmojiti + 30), 23)
        Else
            ggb.DrawString("=", fnt, Brushes.Black, mmojiti, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, mmojiti - 30, 15)
            bxl = fx2.Length * 30
            ggb.DrawString(fx2, fnt, Brushes.Black, (mmojiti - bxl - 30), 23)
            If faa1 = 0 Then
            Else
                ggb.DrawString("x", fnmoji, Brushes.Black, mmojiti - bxl - 60, 15)
                fxl = fx1.Length * 30
                ggb.DrawString(fx1, fnt, Brushes.Black, (mmojiti - bxl - fxl - 60), 23)
            End If
            If dx1 = "" Then
                dx1 = "0"
            End If
            ggb.DrawString(dx1, fnt, Brushes.Black, (mmojiti + 30), 23)
            ' The left constant moves to the right, so its sign flips; for example, 5 becomes "-5"
            ' and 0 is drawn as nothing. The negated baa1 is also what the combined stage adds to
            ' da1.
            baa1 = baa1 * -1
            If baa1 > 0 Then
                bx1 = "+" + baa1.ToString
            Else
                bx1 = baa1.ToString
            End If
            If baa1 = 0 Then
                bx1 = ""
            End If
            seigen = dx1.Length * 30
            ggb.DrawString(bx1, fnt, Brushes.Black, (mmojiti + seigen + 30), 23)
        End If
        g.DrawImage(bunvas, dstR, srcR, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 105, 500, 260) '解説2　移項

        mmojiti = 250                                           '等号の位置
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
        ggb.DrawString("=", fnt, Brushes.Black, mmojiti, 23)
        ggb.DrawString("x", fnmoji, Brushes.Black, mmojiti - 30, 15)
        ' Coefficients add as faa1 plus the already negated faa2, and constants as da1 plus the
        ' negated baa1. Example: faa1 3, faa2 2 (now -2), da1 7, baa1 5 (now -5) give 1 on the
        ' left and 2 on the right.
        fxl = (faa1 + faa2).ToString.Length * 30
        ggb.DrawString((faa1 + faa2).ToString, fnt, Brushes.Black, (mmojiti - fxl - 30), 23)
        ggb.DrawString((da1 + baa1).ToString, fnt, Brushes.Black, (mmojiti + 30), 23)
        g.DrawImage(bunvas, dstR, srcR, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 140, 500, 260)         '解説3　係数と数項だけ

        mmojiti = 250                                           '等号の位置
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
        ggb.DrawString("=", fnt, Brushes.Black, mmojiti, 23)
        ggb.DrawString("x", fnmoji, Brushes.Black, mmojiti - 30, 15)
        ' x is drawn as kota1 over kota3 through bun with fu 1, so a negative value gets a minus
        ' and a positive one gets no sign; the fraction is not reduced here. Unlike the other
        ' stages, bunvas is then drawn whole instead of through the band, at 0.5 by 0.65 scale.
        bun(mmojiti + 30, 0, kota1, kota3, 1, "0")
        gg.DrawImage(bunvas, 0, 175, 500, 260)

        PictureBox1.Image = canvas
    End Sub

    ''' <summary>
    ''' Draws buna over bunb as a whole number or stacked fraction into mgbb, followed by moji
    ''' unless moji is "0", then pastes mgbb into bunvas at (xx, yy). fu 0 suppresses the sign, fu 1
    ''' shows only a minus, and any other fu also shows a plus. Returns the x just past the drawn
    ''' content, measured within mgbb and excluding xx.
    ''' </summary>
    Function bun(xx As Integer, yy As Integer, buna As Integer, bunb As Integer, fu As Integer, moji As String) As Integer
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim fugouhaba As Integer
        Dim sabun As Integer
        Dim bunhaba As Integer
        Dim tugix As Integer
        Dim fugou As Integer
        Dim bunsi As String
        Dim bunbo As String
        bunsi = Math.Abs(buna).ToString
        bunbo = Math.Abs(bunb).ToString
        ' The sign comes from the product, so a zero on either side counts as positive.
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
        ' A denominator of 1 or -1 gives a whole number. A coefficient of 1 is left out when a
        ' variable follows it, so buna 1 with moji "x" draws only x.
        If Math.Abs(bunb) = 1 Then
            If bunsi = 1 Then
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
                    ' The shorter of numerator and denominator is indented by half the length
                    ' difference to center it. Example: buna 3, bunb -12, fu 1 draws a minus 35
                    ' wide, sabun 15, "12" at 38, "3" at 53, bunhaba 73, a bar from 40 to 108, and
                    ' returns 104.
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

        ' The variable text follows the number in the italic font, 10 px past its estimated width,
        ' and the returned position moves past it.
        If moji = "0" Then
        Else
            gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
            tugix = tugix + (moji.Length * 30) + 10
        End If
        ggb.DrawImage(mgbb, xx, yy)
        bun = tugix
    End Function


    ''' <summary>
    ''' Draws usn over ssn into mgbb, pastes it into bunvas at (itix, itiy), and returns the
    ''' estimated width. usn is split at its first x, which is drawn in the italic font. A "("
    ''' anywhere in usn pulls the following parts 15 px left. A "+" or "-" sign from fu adds 40 px.
    ''' When both strings are empty it returns 0 and draws nothing.
    ''' </summary>
    Function bunsiki(itix As Integer, itiy As Integer, usn As String, ssn As String, fu As Integer) As Integer
        Dim sabun As Integer
        Dim xiti As Integer
        Dim kakkoiti As Integer
        Dim xmaehaba As Integer
        Dim fugouhaba As Integer
        Dim nagaihou As String
        Dim usn1 As String = ""
        Dim usn2 As String = ""
        ' nagaihou is the longer of numerator and denominator. Every width below is taken from it at
        ' 27 px per character.
        If usn.Length > ssn.Length Then
            nagaihou = usn
        Else
            nagaihou = ssn
        End If
        kakkoiti = usn.IndexOf("(")                                  'なんかカッコが入っている
        xiti = usn.IndexOf("x")
        If xiti < 0 Then
            usn1 = usn
        Else
            usn1 = usn.Substring(0, xiti)
            usn2 = usn.Substring(xiti + 1)
        End If
        If ssn = "" And usn = "" Then
            bunsiki = 0
            Exit Function

        Else
            gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
            If fu = 0 Then
                fugouhaba = 0
            Else
                If fu > 0 Then
                    gb.DrawString("+", fnt, Brushes.Black, 0, 23)
                    fugouhaba = 40

                Else
                    gb.DrawString("-", fnt, Brushes.Black, 0, 23)
                    fugouhaba = 40
                End If
            End If

            ' A denominator of "1" draws the numerator inline without a bar, starting 10 px
            ' further left.
            If ssn = "1" Then                                           '文字だけ
                If xiti < 0 Then                                         'xで割っていない
                    fugouhaba = fugouhaba - 10
                    gb.DrawString(usn, fnt, Brushes.Black, fugouhaba, 23)
                    ggb.DrawImage(mgbb, itix, itiy)
                    bunsiki = 27 * nagaihou.Length + 10 + fugouhaba - 8
                Else            'xで割っている
                    fugouhaba = fugouhaba - 10
                    xmaehaba = usn1.Length * 30
                    If kakkoiti >= 0 Then
                        xmaehaba = xmaehaba - 15
                    End If
                    gb.DrawString(usn1, fnt, Brushes.Black, fugouhaba, 23)
                    gb.DrawString("x", fnmoji, Brushes.Black, xmaehaba + fugouhaba, 15)
                    gb.DrawString(usn2, fnt, Brushes.Black, xmaehaba + 30 + fugouhaba, 23)
                    ggb.DrawImage(mgbb, itix, itiy)
                    bunsiki = 27 * nagaihou.Length + 10 + fugouhaba
                End If
            Else

                If xiti < 0 Then                                         'xで割っていない

                    gb.DrawLine(bunpen, fugouhaba, 51, 27 * nagaihou.Length + 19 + fugouhaba, 51)         '1回で書く
                    ' The product divided by 2 is a Double, and assigning it to an Integer rounds
                    ' half to even. A one-character difference gives 13.5, stored as 14; a
                    ' three-character difference gives 40.5, stored as 40.
                    sabun = Math.Abs(usn.Length - ssn.Length) * 27 / 2
                    If usn.Length > ssn.Length Then
                        gb.DrawString(usn1, fnt, Brushes.Black, 1 + fugouhaba, 0)
                        gb.DrawString(ssn, fnt, Brushes.Black, 1 + fugouhaba + sabun, 48)
                    Else
                        gb.DrawString(usn1, fnt, Brushes.Black, 1 + fugouhaba + sabun, 0)
                        gb.DrawString(ssn, fnt, Brushes.Black, 1 + fugouhaba, 48)
                    End If
                    ggb.DrawImage(mgbb, itix, itiy)
                    bunsiki = 15 + (27 * nagaihou.Length) + fugouhaba

                Else
                    If kakkoiti >= 0 Then
                        gb.DrawLine(bunpen, fugouhaba, 51, 27 * nagaihou.Length + fugouhaba - 1, 51)         '1回で書く
                    Else
                        gb.DrawLine(bunpen, fugouhaba, 51, 27 * nagaihou.Length + fugouhaba + 19, 51)
                    End If


                    ' Example: usn "2x", ssn "3", fu -1 give usn1 "2", empty usn2, a minus 40
                    ' wide, a bar from 40 to 113, sabun 14 and xmaehaba 30. "2" is drawn at 40,
                    ' the raised x at 70 and "3" at 55, and the return value is 109.
                    sabun = Math.Abs(usn.Length - ssn.Length) * 27 / 2

                    xmaehaba = usn1.Length * 30
                    bunsiki = 15 + 27 * nagaihou.Length + fugouhaba      'これ一文の長さ
                    If kakkoiti >= 0 Then
                        xmaehaba = xmaehaba - 15
                        bunsiki = 27 * nagaihou.Length - 5 + fugouhaba
                    End If

                    If usn.Length > ssn.Length Then
                        gb.DrawString(usn1, fnt, Brushes.Black, fugouhaba, 0)
                        gb.DrawString("x", fnmoji, Brushes.Black, xmaehaba + fugouhaba, -8)
                        gb.DrawString(usn2, fnt, Brushes.Black, xmaehaba + fugouhaba + 30, 0)
                        gb.DrawString(ssn, fnt, Brushes.Black, 1 + fugouhaba + sabun, 48)
                    Else
                        gb.DrawString(usn1, fnt, Brushes.Black, fugouhaba + sabun, 0)
                        gb.DrawString("x", fnmoji, Brushes.Black, xmaehaba + sabun + fugouhaba, -8)
                        gb.DrawString(usn2, fnt, Brushes.Black, xmaehaba + 30 + sabun + fugouhaba, 0)
                        gb.DrawString(ssn, fnt, Brushes.Black, 1 + fugouhaba, 48)
                    End If
                    ggb.DrawImage(mgbb, itix, itiy)
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Each of these handlers only calls Show on another form, which opens it without blocking this
    ''' one.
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
