''' <summary>
''' Drill 9's solution window: the proportion rule, the equation it gives for Form91's problem,
''' the division by x's coefficient and the answer.
''' </summary>
Public Class Form93
    Public canvas As New Bitmap(1000, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    Dim bunvas As New Bitmap(1000, 400)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    Dim mgaa As New Bitmap(1000, 416)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim img13 As New Bitmap(350, 80)
    Dim g13 As Graphics = Graphics.FromImage(img13)
    Dim bunpen As New Pen(Color.Black, 4)   '文字用分数線
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 30)

    Private Sub Form93_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Form91.PictureBox1 must already hold the equation image, since the Bitmap constructor
        ' rejects Nothing. The copy is drawn 400 px wide into the 350 px img13.
        Dim imgf91 As New Bitmap(Form91.PictureBox1.Image)

        g13.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g13.DrawImage(imgf91, 0, 0, 400, 80)
        PictureBox2.Image = img13
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' All equation data comes from Form91 fields, and moncase selects the equation that the
        ' proportion gives.
        Dim a As Integer = Form91.fa1
        Dim b As Integer = Form91.ba1
        Dim da As Integer = Form91.da1
        Dim da1u As Integer = Form91.da1u
        Dim da1s As Integer = Form91.da1s
        Dim kota1 As Integer = Form91.kota1
        Dim kota3 As Integer = Form91.kota3
        Dim c, y, xx, ou2 As Integer

        Dim canvassr As Rectangle
        canvassr = New Rectangle(0, 30, 1000, 100)   '元のｻｲｽﾞはⅠ００％

        Dim srcRect As Rectangle
        srcRect = New Rectangle(0, 0, canvassr.Width, canvassr.Height)
        ' Every row but the last goes through mgaa, which takes the band of bunvas starting 30 px
        ' down, so rows sit 30 px apart from the top of the canvas.
        ou2 = 100
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
        ggb.DrawString("外項の積＝内項の積", fnt2, Brushes.Black, ou2, 30)
        g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, 0, 500, 260)
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
        ' c is x's coefficient, and y is the row of the division, one row lower for moncase 3,
        ' which takes two equation rows.
        y = 60
        Select Case Form91.moncase
            Case 0, 1   'fa1x=ba1×da1
                c = a
                ' bun drops a coefficient of 1, so fa1 = 1 shows as "x".
                xx = bun(ou2, 0, a, 1, 1, "x")
                ggb.DrawString("=" + b.ToString + "×" + da.ToString, fnt, Brushes.Black, ou2 + xx, 23)
            Case 2      'da1u×fa1x=da1s×ba1
                c = da1u * a
                ggb.DrawString(da1u.ToString + "×" + a.ToString, fnt, Brushes.Black, ou2, 23)
                ' "×" is about twice as wide as a digit, so it counts 60 px.
                xx = (da1u.ToString + a.ToString).Length * 30 + 60
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + xx, 15)
                ggb.DrawString("=" + da1s.ToString + "×" + b.ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
            Case 3      'ba1x=fa1×(da1-x), then (fa1+ba1)x=fa1×da1
                c = a + b
                y = 90
                xx = bun(ou2, 0, b, 1, 1, "x")
                ggb.DrawString("=" + a.ToString + "×(" + da.ToString + "-", fnt, Brushes.Black, ou2 + xx, 23)
                ' 30 px for "=", 60 for "×", and 45 for "(" and "-", as in Form91.
                xx = xx + (a.ToString + da.ToString).Length * 30 + 135
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + xx, 15)
                ggb.DrawString(")", fnt, Brushes.Black, ou2 + xx + 30, 23)
                g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)
                gg.DrawImage(mgaa, 0, 30, 500, 260)
                ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
                ggb.DrawString("(" + a.ToString + "+" + b.ToString + ")", fnt, Brushes.Black, ou2, 23)
                xx = (a.ToString + b.ToString).Length * 30 + 75
                ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + xx, 15)
                ggb.DrawString("=" + a.ToString + "×" + da.ToString, fnt, Brushes.Black, ou2 + xx + 30, 23)
        End Select
        g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)
        gg.DrawImage(mgaa, 0, y - 30, 500, 260)
        ' Dividing by a coefficient of 1 is no step, so that row is left blank.
        If c <> 1 Then
            ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
            ggb.DrawString("両辺を", fnt2, Brushes.Black, ou2, 30)
            ggb.DrawString("x", fnmoji, Brushes.Black, ou2 + 120, 15)
            ggb.DrawString("の係数", fnt2, Brushes.Black, ou2 + 150, 30)
            xx = c.ToString.Length * 30
            ggb.DrawString(c.ToString, fnt, Brushes.Black, ou2 + 270, 23)
            ggb.DrawString("でわる", fnt2, Brushes.Black, ou2 + xx + 270, 30)
            g.DrawImage(bunvas, srcRect, canvassr, GraphicsUnit.Pixel)
            gg.DrawImage(mgaa, 0, y, 500, 260)
        End If
        ou2 = 160  '分子位置
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 160)    'image初期化
        ggb.DrawString("x", fnmoji, Brushes.Black, ou2, 15)  '左辺は単純
        ggb.DrawString("=", fnt, Brushes.Black, ou2 + 30, 23)
        ' bun draws straight onto bunvas, so this row goes to the canvas without mgaa's 30 px
        ' shift. A kota3 of 1 is drawn as a whole number.
        bun(ou2 + 70, 0, kota1, kota3, 1, "0")     '分数
        gg.DrawImage(bunvas, 0, y + 30, 500, 260)
        ' PictureBox1 is given the same canvas bitmap on every click.
        PictureBox1.Image = canvas
    End Sub
    ''' <summary>
    ''' Draws one signed fraction, buna over bunb, with an optional trailing letter into mgbb, then
    ''' pastes it onto bunvas at (xx, yy). It returns the drawn width in px so the caller can place
    ''' the next item. fu=0 draws no sign, fu=1 draws only "-", and any other value draws "+" or
    ''' "-". moji "0" means no letter.
    ''' </summary>
    Function bun(ByVal xx As Integer, ByVal yy As Integer, ByVal buna As Integer, ByVal bunb As Integer, ByVal fu As Integer, ByVal moji As String) As Integer
        ' The tile is reused on every call, so it is wiped first.
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim fugouhaba, sabun, bunhaba, tugix, fugou As Integer
        Dim bunsi, bunbo As String
        bunsi = Math.Abs(buna).ToString  '分子の文字数
        bunbo = Math.Abs(bunb).ToString '分母の文字数
        ' A zero numerator or denominator counts as positive.
        If buna * bunb >= 0 Then        'プラスマイナス計算
            fugou = 1
        Else
            fugou = -1
        End If
        If fu = 0 Then  '符号なし表記条件追加
            fugouhaba = 0
        ElseIf fugou = -1 Then
            gb.DrawString("-", fnt, Brushes.Black, 0, 23)    'プラスマイナスも計算で作るため元画像はタダシクナス用
            fugouhaba = 35
        ElseIf fu = 1 Then
            fugouhaba = 0
        Else
            gb.DrawString("+", fnt, Brushes.Black, 0, 23)    'プラスマイナスも計算で作るため元画像はタダシクナス用
            fugouhaba = 35
        End If
        ' A denominator of magnitude 1 is drawn as a whole number with no bar.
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
            ' A zero numerator is drawn as a lone "0" with no bar, and the returned width is a
            ' fixed 30.
            If buna = 0 Then    '分子が0のとき
                gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23)  '左辺は単純
                tugix = 30
            Else
                ' sabun is half the length difference in px and centres the shorter of numerator and
                ' denominator. Example: 3 over 12 gives |(2-1)*30/2| = 15.
                sabun = Math.Abs((bunbo.Length - bunsi.Length) * 30 / 2)
                If bunsi.Length <= bunbo.Length Then      '短い側の中央
                    gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba, 45)  '分母
                    gb.DrawString(bunsi, fnt, Brushes.Black, 3 + sabun + fugouhaba, 0)  '分子
                    ' The bar length is 30 px per character of the longer part plus 13.
                    bunhaba = bunbo.Length * 30 + 13
                Else
                    gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba + sabun, 45)  '分母
                    gb.DrawString(bunsi, fnt, Brushes.Black, 3 + fugouhaba, 0)  '分子
                    bunhaba = bunsi.Length * 30 + 13
                End If
                gb.DrawLine(bunpen, 5 + fugouhaba, 50, fugouhaba + bunhaba, 50) '分数線
                tugix = fugouhaba + bunhaba - 4
            End If
        End If
        If moji = "0" Then      '文字
        Else
            gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)  '左辺は単純
            tugix = tugix + moji.Length * 30 + 10
        End If
        ' This only adds to bunvas. Callers clear ggb beforehand and copy bunvas onto the canvas
        ' afterwards.
        ggb.DrawImage(mgbb, xx, yy)
        bun = tugix
    End Function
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
