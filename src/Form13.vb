' Renders a worked, step-by-step solution of a one-variable equation as an image, using
' coefficients, constants and answers that Form11 exposes. Button1_Click picks a layout by
' Form11.moncase. It composes each step line as text on the scratch bitmap bunvas, sometimes
' calling bun to stamp a fraction tile there, then copies the line, scaled, onto canvas at a lower
' y offset than the step before, and finally shows canvas in PictureBox1. Each step first whitens
' bunvas, and mgaa where it is used, because these buffers are shared across steps and otherwise
' keep earlier pixels. Form13_Load only places a scaled copy of Form11's picture in PictureBox2.
Imports System.Drawing.Drawing2D
Public Class Form13
    ''' <summary>
    ''' Final output image: each step is drawn onto it through gg at its own y offset, and it is
    ''' then assigned to PictureBox1.
    ''' </summary>
    Public canvas As New Bitmap(1000, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Scratch line buffer: one equation or instruction line is composed here through ggb, with
    ''' text drawn near y 15 to 30, before being copied elsewhere.
    ''' </summary>
    Dim bunvas As New Bitmap(1000, 400)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    ''' <summary>
    ''' Band buffer, 416 px high. Button1_Click copies the 100 px strip at rows 30 to 129 of bunvas
    ''' into its top rows, so the line reaches canvas without bunvas's top margin.
    ''' </summary>
    Dim mgaa As New Bitmap(1000, 416)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Tile on which bun lays out a single signed fraction before stamping the whole tile onto
    ''' bunvas.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    ''' <summary>
    ''' Thumbnail of Form11's picture, shown in PictureBox2.
    ''' </summary>
    Dim img13 As New Bitmap(350, 80)
    Dim g13 As Graphics = Graphics.FromImage(img13)
    ''' <summary>
    ''' 4 px wide; bun draws it at y 50, between the numerator at y 0 and the denominator at y 45.
    ''' </summary>
    Dim bunpen As New Pen(Color.Black, 4)   '文字用分数線
    ''' <summary>
    ''' Positions in this form assume about 30 px per character in this 40 pt font. They come from
    ''' string lengths and are not measured.
    ''' </summary>
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    ''' <summary>
    ''' Used only for variable letters such as x, which are drawn at y 15 while numbers are drawn at
    ''' y 23.
    ''' </summary>
    Dim fnmoji As New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
    ''' <summary>
    ''' Smaller font for the Japanese instruction phrases, drawn at y 30.
    ''' </summary>
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 30)
    Dim rnd As New Random

    ''' <summary>
    ''' Copies Form11's current picture and draws it at 400x80 into the 350x80 img13, so the
    ''' rightmost part of the scaled image falls outside and is cut off. The copy is disposed right
    ''' after drawing because img13 keeps the drawn pixels.
    ''' </summary>
    Private Sub Form13_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim imgf11 As New Bitmap(Form11.PictureBox1.Image)

        g13.InterpolationMode = InterpolationMode.HighQualityBicubic
        g13.DrawImage(imgf11, 0, 0, 400, 80)
        imgf11.Dispose()
        PictureBox2.Image = img13
    End Sub
    ''' <summary>
    ''' Reads the equation data from Form11 and draws the solution steps for the case that moncase
    ''' selects. A moncase outside 0 to 5 draws nothing, but canvas is still assigned to
    ''' PictureBox1.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' f and d are display strings that are drawn as given, while a, b and c feed the
        ' arithmetic.
        Dim a As Integer = Form11.fa1
        Dim b As Integer = Form11.ba1
        Dim c As Integer = Form11.fa2
        Dim f As String = Form11.f1
        Dim d As String = Form11.b1
        Dim da, da2, fa1u, fa1s, da1u, da1s, moncase, kota1, kota3, xx As Integer

        da = Form11.da1     '移項後の定数 最終答え
        da2 = Form11.da2
        fa1u = Form11.fa1u
        fa1s = Form11.fa1s
        da1u = Form11.da1u
        da1s = Form11.da1s
        ' kota1 and kota3 are drawn as the final numerator and denominator in cases 4 and 5; case
        ' 1 draws kota1 alone.
        moncase = Form11.moncase
        kota1 = Form11.kota1
        kota3 = Form11.kota3

        Dim canvassr As Rectangle
        ' Source strip in bunvas: rows 30 to 129, where the text drawn near y 15 to 30 sits.
        canvassr = New Rectangle(0, 30, 1000, 100)   '元のｻｲｽﾞはⅠ００％

        Dim srcRect As Rectangle
        ' Destination in mgaa has the same size as the source and sits at the top left, so the
        ' copy is unscaled and only lifts the text by 30 px.
        srcRect = New Rectangle(0, 0, canvassr.Width, canvassr.Height)
        Dim ou2 As Integer
        '代入------------------------------------------------------------------------------------
        Select Case moncase
            ' Moving a constant across the equals sign: shows x d = da, the instruction, x = da
            ' with the negated b appended, and the evaluated result. Example with b = 3 and da =
            ' 5: the third line reads x=5-3 and the last x=2.
            Case 0  '移項----------------------------------------------------
                ou2 = 50
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)
                ggb.DrawString(d, fnt, Brushes.Black, ou2 + 30, 23)
                ' The result text starts after 30 px per character of d, plus 30 px for the x
                ' itself.
                xx = d.Length * 30
                ggb.DrawString("=" + da.ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
                ' This first line is copied whole from bunvas at half width, instead of being
                ' cropped through mgaa like the later lines.
                gg.DrawImage(bunvas, 30, 0, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                xx = d.Length * 30
                ggb.DrawString(d, fnt, Brushes.Black, ou2, 23)  '右辺は等式の性質から始まる
                ggb.DrawString("を移項して", fnt2, Brushes.Black, ou2 + xx, 30)
                ' Overwrites mgaa's top 100 rows with the strip, so no clear of g is needed before
                ' this first copy.
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 60, 500, 260)
                ou2 = 160  '分子位置
                g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                ' The moved term changes sign. A plus is prefixed explicitly for positive values
                ' because Integer.ToString only writes a minus.
                If b * -1 > 0 Then
                    d = "+" + (b * -1).ToString
                Else
                    d = (b * -1).ToString
                End If
                ' xx keeps this value and also positions the result on the last line of this case.
                xx = (b * -1).ToString.Length * 30
                ggb.DrawString(da.ToString + d, fnt, Brushes.Black, ou2 + xx + 30, 23)  '右辺
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 90, 500, 260)
                ou2 = 160  '分子位置
                g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                ggb.DrawString((da + b * -1).ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 120, 500, 260)
            ' Dividing by the coefficient: f x = da, the instruction to divide by f, x as the
            ' fraction da over a, and then x = kota1.
            Case 1  '代入--------------------------------------------------------
                ou2 = 50
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)    'image初期化
                ou2 = 100                       '分数位置
                ggb.DrawString(f, fnt, Brushes.Black, ou2, 23)
                xx = f.Length * 30
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + xx, 15)
                ggb.DrawString("=" + da.ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
                gg.DrawImage(bunvas, 30, 0, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ' The instruction line mixes fonts. Fixed offsets 120, 150 and 270 place the
                ' italic x, the second phrase and the coefficient, and xx shifts the closing
                ' phrase by the coefficient's length.
                ggb.DrawString("両辺を", fnt2, Brushes.Black, ou2, 30)
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + 120, 15)
                ggb.DrawString("の係数", fnt2, Brushes.Black, ou2 + 150, 30)
                xx = f.Length * 30
                ggb.DrawString(f, fnt, Brushes.Black, ou2 + 270, 23)
                ggb.DrawString("でわる", fnt2, Brushes.Black, ou2 + xx + 270, 30)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 60, 500, 260)
                ou2 = 160  '分子位置
                g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                ' bun stamps da/a onto bunvas at x 230. A denominator of ±1 reduces it to a whole
                ' number, and a negative quotient gets a leading minus.
                bun(ou2 + 70, 0, da, a, 1, "0")     '分数
                ' Drawn from the uncropped bunvas, so this line's placement and vertical scale
                ' differ slightly from lines copied through mgaa.
                gg.DrawImage(bunvas, 0, 90, 500, 260)
                ou2 = 160  '分子位置
                g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                ' xx still holds f's width from the instruction line, so kota1's position depends
                ' on f's length.
                ggb.DrawString(kota1.ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 160, 500, 260)
            ' Same first three lines as case 1. A fourth line, x = da2/c, appears only when a
            ' differs from c and da differs from da2; Or evaluates both tests, and either equality
            ' skips it.
            Case 2  '解の公式----------------------------------------------------------
                ou2 = 50
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)    'image初期化
                ou2 = 100                       '分数位置
                ggb.DrawString(f, fnt, Brushes.Black, ou2, 23)
                xx = f.Length * 30
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + xx, 15)
                ggb.DrawString("=" + da.ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
                gg.DrawImage(bunvas, 30, 0, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("両辺を", fnt2, Brushes.Black, ou2, 30)
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + 120, 15)
                ggb.DrawString("の係数", fnt2, Brushes.Black, ou2 + 150, 30)
                xx = f.Length * 30
                ggb.DrawString(f, fnt, Brushes.Black, ou2 + 270, 23)
                ggb.DrawString("でわる", fnt2, Brushes.Black, ou2 + xx + 270, 30)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 60, 500, 260)
                ou2 = 160  '分子位置
                g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                bun(ou2 + 70, 0, da, a, 1, "0")     '分数
                gg.DrawImage(bunvas, 0, 90, 500, 260)
                If a = c Or da = da2 Then   '計算無駄対策
                Else
                    ou2 = 160  '分子位置
                    g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                    ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                    ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                    ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                    bun(ou2 + 70, 0, da2, c, 1, "0")     '分数
                    gg.DrawImage(bunvas, 0, 150, 500, 260)
                End If
            ' Like case 2, but first draws the line telling to multiply both sides by 10, and
            ' writes a with ToString instead of using f.
            Case 3
                ou2 = 100
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("両辺を10倍する", fnt2, Brushes.Black, ou2, 30)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 0, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)    'image初期化
                ou2 = 100                       '分数位置
                ggb.DrawString(a.ToString, fnt, Brushes.Black, ou2, 23)
                xx = a.ToString.Length * 30
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + xx, 15)
                ggb.DrawString("=" + da.ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                ' Drawn at (30, 30), between the instruction at y 0 and the next instruction at y
                ' 60.
                gg.DrawImage(mgaa, 30, 30, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("両辺を", fnt2, Brushes.Black, ou2, 30)
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + 120, 15)
                ggb.DrawString("の係数", fnt2, Brushes.Black, ou2 + 150, 30)
                xx = a.ToString.Length * 30
                ggb.DrawString(a.ToString, fnt, Brushes.Black, ou2 + 270, 23)
                ggb.DrawString("でわる", fnt2, Brushes.Black, ou2 + xx + 270, 30)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 60, 500, 260)
                ou2 = 160  '分子位置
                g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                bun(ou2 + 70, 0, da, a, 1, "0")     '分数
                gg.DrawImage(bunvas, 0, 90, 500, 260)
                If a = c Or da = da2 Then   '計算無駄対策
                Else
                    ou2 = 160  '分子位置
                    g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                    ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                    ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                    ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                    bun(ou2 + 70, 0, da2, c, 1, "0")     '分数
                    gg.DrawImage(bunvas, 0, 150, 500, 260)
                End If
            ' Fractional coefficient: (fa1u/fa1s) x = da, multiply both sides by fa1s, fa1u x =
            ' da*fa1s, divide by fa1u, then the quotient, possibly followed by kota1/kota3.
            Case 4
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)    'image初期化
                ou2 = 200                       '分数起点
                ' bun returns the width it used, so the equals sign follows directly after the x
                ' it appended.
                xx = bun(ou2, 0, fa1u, fa1s, 1, "x")
                ggb.DrawString("=" + da.ToString, fnt, Brushes.Black, ou2 + xx, 23)
                gg.DrawImage(bunvas, 0, 0, 400, 250)
                ou2 = 100
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("両辺に分母の", fnt2, Brushes.Black, ou2, 30)
                xx = fa1s.ToString.Length * 30                      '分母の文字数で座標修正
                ggb.DrawString(fa1s.ToString, fnt, Brushes.Black, ou2 + 245, 23)
                ggb.DrawString("をかける", fnt2, Brushes.Black, ou2 + xx + 245, 30)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 60, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)    'image初期化
                ou2 = 100                       '分数位置
                ggb.DrawString(fa1u.ToString, fnt, Brushes.Black, ou2, 23)
                xx = fa1u.ToString.Length * 30
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + xx, 15)
                ggb.DrawString("=" + (da * fa1s).ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 30, 90, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("両辺を", fnt2, Brushes.Black, ou2, 30)
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + 120, 15)
                ggb.DrawString("の係数", fnt2, Brushes.Black, ou2 + 150, 30)
                xx = fa1u.ToString.Length * 30
                ggb.DrawString(fa1u.ToString, fnt, Brushes.Black, ou2 + 270, 23)
                ggb.DrawString("でわる", fnt2, Brushes.Black, ou2 + xx + 270, 30)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 120, 500, 260)
                ou2 = 160  '分子位置
                g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                ' Unsimplified quotient. bun moves any minus to the front, e.g. da = 4, fa1s = 3,
                ' fa1u = -2 draws -12/2.
                bun(ou2 + 70, 0, da * fa1s, fa1u, 1, "0")     '分数
                gg.DrawImage(bunvas, 0, 150, 500, 260)
                'x7 xの係数が-1加工
                If fa1u < 0 Then
                    fa1u = fa1u * -1
                    fa1s = fa1s * -1
                End If
                ' The line at y 210 is drawn only when the numerator differs from kota1 and the
                ' denominator differs from kota3.
                If (da * fa1s) = kota1 Or fa1u = kota3 Then  '計算無駄対策
                Else
                    ou2 = 160  '分子位置
                    g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                    ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                    ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                    ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                    bun(ou2 + 70, 0, kota1, kota3, 1, "0")     '分数
                    gg.DrawImage(bunvas, 0, 210, 500, 260)
                End If
            ' Fractional coefficient and constant: (fa1u/fa1s) x = da1u/da1s. After multiplying by
            ' fa1s, the right side is reduced by its largest common divisor up to 100, then the
            ' answer kota1/kota3 is shown.
            Case 5  '係数ありも含む方程式全般
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)    'image初期化
                ou2 = 200                       '分数起点
                xx = bun(ou2, 0, fa1u, fa1s, 1, "x")
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + xx, 23)
                ' The right-hand fraction starts 30 px past the returned width, leaving room for
                ' the equals sign.
                bun(ou2 + xx + 30, 0, da1u, da1s, 1, "0")
                gg.DrawImage(bunvas, 0, 0, 400, 250)
                ou2 = 50
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("両辺に", fnt2, Brushes.Black, ou2, 30)
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + 120, 15)
                ggb.DrawString("の分母", fnt2, Brushes.Black, ou2 + 150, 30)
                xx = fa1s.ToString.Length * 30                      '分母の文字数で座標修正
                ggb.DrawString(fa1s.ToString, fnt, Brushes.Black, ou2 + 270, 23)
                ggb.DrawString("をかける", fnt2, Brushes.Black, ou2 + xx + 270, 30)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 60, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)    'image初期化
                ou2 = 100                       '分数位置
                ggb.DrawString(fa1u.ToString, fnt, Brushes.Black, ou2, 23)
                xx = fa1u.ToString.Length * 30
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + xx, 15)
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + xx + 30, 23)
                ' Example: da1u = 3, fa1s = 4, da1s = 6 gives 12 and 6. Of z2 from 1 to 100, only
                ' 1, 2, 3 and 6 divide both, so kouyaku = 6 and the right side becomes 2/1, which
                ' bun draws as 2. Common divisors above 100 are not found.
                Dim kouyaku, z2 As Integer '最大公約数を求めてまとめる
                kouyaku = 1
                For z2 = 1 To 100
                    If (da1u * fa1s) Mod z2 = 0 And da1s Mod z2 = 0 Then
                        kouyaku = z2
                    End If
                Next z2
                ' / yields a Double that converts back to Integer exactly, because kouyaku divides
                ' both values. da2 and da are overwritten here, so from now on they hold the
                ' reduced numerator and denominator rather than Form11's values.
                da2 = (da1u * fa1s) / kouyaku
                da = da1s / kouyaku
                bun(ou2 + xx + 70, 0, da2, da, 1, "0")
                gg.DrawImage(bunvas, 0, 90, 500, 260)
                ou2 = 50
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("両辺を", fnt2, Brushes.Black, ou2, 30)
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + 120, 15)
                ggb.DrawString("の係数", fnt2, Brushes.Black, ou2 + 150, 30)
                xx = fa1u.ToString.Length * 30
                ggb.DrawString(fa1u.ToString, fnt, Brushes.Black, ou2 + 270, 23)
                ggb.DrawString("でわる", fnt2, Brushes.Black, ou2 + xx + 270, 30)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)      '分数
                gg.DrawImage(mgaa, 0, 150, 500, 260)
                ou2 = 160  '分子位置
                g.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
                ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
                bun(ou2 + 70, 0, kota1, kota3, 1, "0")     '分数
                gg.DrawImage(bunvas, 0, 180, 500, 260)
        End Select
        ' Shows canvas once every step of the chosen case is drawn.
        PictureBox1.Image = canvas
    End Sub
    ''' <summary>
    ''' Draws the signed fraction buna/bunb onto mgbb, optionally followed by the letter moji, then
    ''' stamps the tile at (xx, yy) on bunvas. It returns the x just past what it drew, measured
    ''' from the tile's left edge, so callers add it to xx to continue the line. fu = 0 hides the
    ''' sign, fu = 1 shows only a minus, and any other fu also prefixes a plus for non-negative
    ''' results. moji = "0" means no letter.
    ''' </summary>
    Function bun(ByVal xx As Integer, ByVal yy As Integer, ByVal buna As Integer, ByVal bunb As Integer, ByVal fu As Integer, ByVal moji As String) As Integer
        ' Whitens the tile's top 100 rows. The stamp then paints white over bunvas to the right of
        ' xx, so callers draw anything that follows the fraction after calling bun.
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim fugouhaba, sabun, bunhaba, tugix, fugou As Integer
        Dim bunsi, bunbo As String
        ' Digits come from absolute values; the sign is handled separately through fugou.
        bunsi = Math.Abs(buna).ToString  '分子の文字数
        bunbo = Math.Abs(bunb).ToString '分母の文字数
        ' Zero counts as positive, so 0 over a negative denominator gets no minus.
        If buna * bunb >= 0 Then        'プラスマイナス計算
            fugou = 1
        Else
            fugou = -1
        End If
        If fu = 0 Then  '符号なし表記条件追加
            fugouhaba = 0
        ElseIf fugou = -1 Then
            ' A drawn sign takes 35 px, and everything after it is shifted by fugouhaba.
            gb.DrawString("-", fnt, Brushes.Black, 0, 23)    'プラスマイナスも計算で作るため元画像はタダシクナス用
            fugouhaba = 35
        ElseIf fu = 1 Then
            fugouhaba = 0
        Else
            gb.DrawString("+", fnt, Brushes.Black, 0, 23)    'プラスマイナスも計算で作るため元画像はタダシクナス用
            fugouhaba = 35
        End If
        If Math.Abs(bunb) = 1 Then  '分母が1のときpng分数を表示しない
            ' bunsi is a String compared with the number 1, so it is converted and the test holds
            ' when the numerator's magnitude is 1. With a letter the digit is dropped, giving "x"
            ' rather than "1x". With moji "0" the "1" is still drawn.
            If bunsi = 1 Then
                If moji = "0" Then
                    gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23)  '左辺は単純
                    bunhaba = bunsi.Length * 30
                    tugix = fugouhaba + bunhaba
                Else
                    tugix = fugouhaba
                End If
            Else
                gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23)  '左辺は単純
                bunhaba = bunsi.Length * 30
                tugix = fugouhaba + bunhaba
            End If
        Else
            ' A zero numerator is drawn as a plain 0 with no bar, and tugix is fixed at 30
            ' whatever sign width was set.
            If buna = 0 Then    '分子が0のとき
                gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23)  '左辺は単純
                tugix = 30
            Else
                ' sabun is half the length difference in px and centres the shorter of numerator and
                ' denominator. Example: 3 over 12 gives |(2-1)*30/2| = 15.
                sabun = Math.Abs((bunbo.Length - bunsi.Length) * 30 / 2)
                ' The longer string starts 3 px in and sets the bar length, and the shorter one is
                ' shifted by sabun. Example 3/12 with no sign: 12 at x 3, 3 at x 18, bunhaba =
                ' 2*30+13 = 73.
                If bunsi.Length <= bunbo.Length Then      '短い側の中央
                    gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba, 45)  '分母
                    gb.DrawString(bunsi, fnt, Brushes.Black, 3 + sabun + fugouhaba, 0)  '分子
                    bunhaba = bunbo.Length * 30 + 13
                Else
                    gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba + sabun, 45)  '分母
                    gb.DrawString(bunsi, fnt, Brushes.Black, 3 + fugouhaba, 0)  '分子
                    bunhaba = bunsi.Length * 30 + 13
                End If
                ' The bar runs at y 50 from x 5 to bunhaba, 5 to 73 for 3/12, and tugix then backs
                ' off 4 px to 69.
                gb.DrawLine(bunpen, 5 + fugouhaba, 50, fugouhaba + bunhaba, 50) '分数線
                tugix = fugouhaba + bunhaba - 4
            End If
        End If
        ' A letter is drawn at y 15 like other variables, and tugix advances 30 px per character
        ' plus a 10 px gap, so 3/12 with x returns 69 + 40 = 109.
        If moji = "0" Then      '文字
        Else
            gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)  '左辺は単純
            tugix = tugix + moji.Length * 30 + 10
        End If
        ' yy is 0 in every call in this form, so fractions always sit at the top of bunvas.
        ggb.DrawImage(mgbb, xx, yy)
        bun = tugix
    End Function
    ''' <summary>
    ''' Buttons 2 to 6 only open other forms through their default instances. Show is modeless, so
    ''' this form stays usable.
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

End Class
