''' <summary>
''' Generates a random linear equation with x on both sides, lets the learner answer it as an
''' integer, decimal or signed fraction, grades the answer and keeps a running score. Button1_Click
''' builds each problem: it picks integer coefficients, reduces them, computes the answer
''' kota1/kota3, and draws every term scaled by the largest coefficient mt as a fraction, using bun.
''' kurikaito grades the input against kota1, kota3 and syod/syof, stamps the verdict and the
''' learner's answer onto the problem image, and updates the counter labels. monde and reportmondai
''' copy the problem image into one of 30 slots on the shared canvasall bitmap shown in Form52.
''' Clicks and keys share state across handlers: uekai selects the answer mode, fukai and kotafugoa
''' hold the fraction sign, and han, kaitohan and kaisetu decide whether Enter grades, whether a
''' problem was answered and when monsu advances.
''' </summary>
Public Class Form51

    ''' <summary>
    ''' x coefficients of the left side (fa1) and right side (fa2). The u and s variants hold the
    ''' numerator and denominator of each coefficient after it is divided by mt and reduced, which
    ''' is the form that gets drawn.
    ''' </summary>
    Public fa1, fa1s, fa1u As Integer
    Public fa2, fa2s, fa2u As Integer

    ''' <summary>
    ''' Constant term on the left side, with its drawn numerator (u) and denominator (s) after
    ''' division by mt.
    ''' </summary>
    Public ba1, ba1s, ba1u As Integer
    Public ba2, ba2s, ba2u As Integer

    ''' <summary>
    ''' Constant term on the right side, with its drawn numerator (u) and denominator (s) after
    ''' division by mt.
    ''' </summary>
    Public da1, da1s, da1u As Integer
    Public da2, da2s, da2u As Integer

    ''' <summary>
    ''' Answer denominator and numerator, copied from kota3 and kota1; syod / syof is the decimal
    ''' form the integer mode accepts.
    ''' </summary>
    Public syof As Integer
    Public syod As Integer

    ''' <summary>
    ''' monsu is the record slot (1 to 30) that the current problem is drawn into; monsuy is its row
    ''' (1 to 10) and monsux its column on canvasall.
    ''' </summary>
    Public monsu, monsux, monsuy As Integer

    ''' <summary>
    ''' uekai is the answer mode: 3 means integer or decimal in TextBox5, 2 means fraction with
    ''' numerator in TextBox7 and denominator in TextBox6. yaku is reused as the running common
    ''' divisor.
    ''' </summary>
    Public uekai, uekaib, yaku, moncase As Integer

    ''' <summary>
    ''' Pixel widths of the drawn terms, as returned by bun, used to place the next term and the "="
    ''' sign.
    ''' </summary>
    Public sdis1, sdis2, sdis3, sdis4 As Integer

    Public kotafugo, kotafugo2 As String

    Public fugo, fugof, fugob As String

    Public f1, f2, f2u, f2s As String

    Public b1, b2 As String

    Public d1 As String

    Public fugofa, fugoba As Integer

    ''' <summary>
    ''' kota1/kota3 is the answer reduced so that kota3 &gt; 0. kota4 is set to 100 for every
    ''' problem, and the decimal check in kurikaito requires that value.
    ''' </summary>
    Public kota1, kota2, kota3, kota4 As Integer

    ''' <summary>
    ''' Sign multiplier (+1 or -1) applied to the typed numerator before it is compared with kota1.
    ''' </summary>
    Public kotafu As Integer
    Public kotafugoa As Integer
    Public kotafugob As Integer

    ''' <summary>
    ''' Fraction sign state: 1 = no sign, 2 = "-", 3 = "+"; kotafugoatai cycles it in that order.
    ''' </summary>
    Public fukaib, fukai As Integer

    ''' <summary>
    ''' Record sheet that collects the problem thumbnails. Its size is taken from Form52.PictureBox1
    ''' when this form is created, and the slot arithmetic in monde assumes three columns 240 px
    ''' wide and ten rows 60 px high.
    ''' </summary>
    Public canvasall As New Bitmap(Form52.PictureBox1.Width, Form52.PictureBox1.Height)

    ''' <summary>
    ''' kirokuhyouji is True while the record window should be visible. han is True while an answer
    ''' is pending, and it gates every Enter-to-grade path.
    ''' </summary>
    Public kirokuhyouji As Boolean
    Public han As Boolean

    Public sspeed As Integer
    ''' <summary>
    ''' kaitohan is True once the current problem has been graded; reportmondai has then already
    ''' advanced monsu.
    ''' </summary>
    Public kaitohan As Boolean

    ''' <summary>
    ''' Set when the explanation form is opened. Combined with kaitohan = False, it marks a problem
    ''' that was skipped without an answer.
    ''' </summary>
    Public kaisetu As Boolean

    ''' <summary>
    ''' Alternates the Add key between "no sign" and "+" in the fraction boxes.
    ''' </summary>
    Public kotafugokai As Boolean
    Public kotafugokaib As Boolean
    ''' <summary>
    ''' Largest absolute coefficient of the current equation; every coefficient is drawn divided by
    ''' it.
    ''' </summary>
    Public mt As Integer

    '分数
    Dim bunvas As New Bitmap(500, 250)
    ''' <summary>
    ''' Whole-equation canvas; each call to bun pastes one term into it.
    ''' </summary>
    Dim ggb As Graphics = Graphics.FromImage(bunvas)

    Dim mgaa As New Bitmap(800, 160)
    Dim g As Graphics = Graphics.FromImage(mgaa)

    Dim mgbb As New Bitmap(400, 160)
    ''' <summary>
    ''' Scratch image for a single term; bun clears it, draws into it, then pastes it onto bunvas.
    ''' </summary>
    Dim gb As Graphics = Graphics.FromImage(mgbb)

    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)

    Dim bunpen As New Pen(Color.Black, 4)
    '分数

    Dim gamen As Boolean

    ''' <summary>
    ''' Opens the explanation for the current problem. It cancels any pending answer (han = False,
    ''' answer button hidden) so that only "next problem" stays available.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()

        Button2.Hide()
        han = False

        tokikata()

        ' Before the first problem there is nothing to explain, so kaisetu stays False and the
        ' slot counter is not affected.
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If

        Form53.Show()
        kaisetu = True
        Form53.Focus()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        bunseikirikae()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        kotafugoatai()
    End Sub

    ''' <summary>
    ''' Initial state: the record window is shown, the first problem uses slot 1, the answer mode is
    ''' integer (uekai = 3), and no sign is set, so the fraction boxes sit at x = 527.
    ''' </summary>
    Private Sub Form51_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        kirokuhyouji = True

        Button3.Text = "記録非表示"

        monsu = 1
        fukai = 1
        fukaib = 1
        uekai = 3
        uekaib = 3
        kotafugoa = 1
        kotafugob = 1

        Button4.Hide()

        Button1.Text = "問題表示"
        TextBox1.Hide()
        TextBox2.Hide()
        TextBox4.Hide()

        TextBox3.Hide()

        sspeed = 0

        kaitohan = False

        kaisetu = False

        ' 527 is the unsigned position of the fraction boxes; the signed states move them to 550
        ' to make room for the sign in Label1.
        TextBox6.Left = 527
        TextBox7.Left = 527
        Label2.Left = 527

        gamen = True
    End Sub

    ''' <summary>
    ''' Toggles the record window. When it is shown again, canvasall is re-attached so the
    ''' thumbnails collected so far appear.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        If kirokuhyouji = False Then
            kirokuhyouji = True

            Button3.Text = "記録非表示"
        Else

            kirokuhyouji = False

            Button3.Text = "記録表示"

            Form52.Hide()
        End If

        If kirokuhyouji = True Then

            Form52.Show()
            Form52.PictureBox1.Image = canvasall
        End If

    End Sub

    ''' <summary>
    ''' Answer button: clearing han first stops a following Enter from grading the same problem a
    ''' second time.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        han = False
        kurikaito()
    End Sub

    ''' <summary>
    ''' Starts a new problem. After slot 30 is used it shows Form54 instead, so at most 30 problems
    ''' are recorded per run.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
            ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
            ' restart the first problem goes in slot 1.
            kaisetu = False
            Form54.Show()
            Form54.BringToFront()
            Exit Sub
        End If

        ' The previous problem was explained but never graded, so reportmondai did not advance the
        ' slot; the slot is advanced here so the skipped problem keeps its thumbnail.
        If kaitohan = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False

        kaisetu = False

        han = True

        Button2.Show()

        ' Label6 counts problems shown; it is the divisor of the percentage in kurikaito.
        Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString


        TextBox5.Text = ""

        TextBox6.Text = ""
        TextBox7.Text = ""

        Button1.Text = "次の問題"
        Button1.Hide()

        Form53.Close()

        fukai = 1

        kotafugo = ""
        kotafugoa = 1

        fukaib = 1

        kotafugo2 = ""
        kotafugob = 1

        Label1.Text = kotafugo

        PictureBox1.BringToFront()
        uekai = 1
        uekaib = 1

        ' A blank base image is scaled into me2 at the picture box size; me2 becomes the problem
        ' image that the equation is drawn onto.
        Dim mgbase As New Bitmap(800, 100)
        g.FillRectangle(Brushes.White, 0, 0, 800, 114)

        Dim fntm As New Font("ＭＳ Ｐゴシック", 40)

        Dim fnmojim As New Font("Times New Roman", 40, FontStyle.Bold)

        PictureBox1.Image = mgbase

        Dim me1 As New Bitmap(PictureBox1.Image)

        Dim me2 As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim m2 As Graphics = Graphics.FromImage(me2)

        m2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        m2.DrawImage(me1, 0, 0, 420, 370)


        Dim pen1 As New Pen(Color.Black, 5)

        Dim rnd As New Random()
        ' Each sign is positive with probability 2/4. fa1 is a multiple of 6 up to ±72 and fa2 a
        ' multiple of 3 up to ±45, so neither is ever 0.
        If rnd.Next(0, 4) < 2 Then
            fa1 = rnd.Next(1, 13) * 6
        Else
            fa1 = (rnd.Next(1, 13) * -6)

        End If

        If rnd.Next(0, 4) < 2 Then
            fa2 = rnd.Next(1, 16) * 3
        Else
            fa2 = (rnd.Next(1, 16) * -3)

        End If

        ' Equal x coefficients would make kota3 = fa1 - fa2 zero, so fa1 is nudged by 1.
        If fa1 = fa2 Then
            fa1 = fa1 + 1
        End If

        If rnd.Next(0, 4) < 2 Then
            ba1 = rnd.Next(1, 10) * 9
        Else
            ba1 = rnd.Next(1, 10) * -9
        End If

        If rnd.Next(0, 4) < 2 Then
            da1 = rnd.Next(1, 10) * 6
        Else
            da1 = rnd.Next(1, 10) * -6

        End If

        ' With probability 2/6 the right constant is dropped and the left constant becomes a
        ' multiple of 4. Otherwise the left constant is 0 half the time or a fresh multiple of 9.
        ' The two constants are therefore never both chosen nonzero in the first branch.
        If rnd.Next(0, 6) < 2 Then
            da1 = 0
            If rnd.Next(0, 4) < 2 Then
                ba1 = rnd.Next(1, 16) * 4
            Else
                ba1 = rnd.Next(1, 16) * -4

            End If

        Else
            If rnd.Next(0, 4) < 2 Then
                ba1 = 0
            Else
                If rnd.Next(0, 4) < 2 Then
                    ba1 = rnd.Next(1, 10) * 9
                Else
                    ba1 = rnd.Next(1, 10) * -9

                End If

            End If

        End If
        yaku = 1


        Dim k As Integer
        ' Finds the largest k up to 100 dividing all four coefficients; a zero coefficient passes
        ' every test because 0 Mod k = 0. Example: 12, -6, 18, 0 gives 6, which reduces the
        ' equation to 2x = -x + 3.
        For k = 1 To 100
            If fa1 Mod k = 0 And fa2 Mod k = 0 And da1 Mod k = 0 And ba1 Mod k = 0 Then
                yaku = k
            End If
        Next


        fa1 = fa1 / yaku
        fa2 = fa2 / yaku

        da1 = da1 / yaku


        ba1 = ba1 / yaku


        ' Solving fa1·x + ba1 = fa2·x + da1 gives x = (da1 - ba1) / (fa1 - fa2). For 2x = -x + 3
        ' this is 3/3, which the next loop reduces to 1/1.
        kota1 = da1 - ba1

        kota3 = fa1 - fa2


        yaku = 1

        For k = 1 To 100
            If kota1 Mod k = 0 And kota3 Mod k = 0 Then
                yaku = k
            End If
        Next


        kota1 = kota1 / yaku

        kota3 = kota3 / yaku

        ' Keeps the denominator positive so that the sign lives in kota1; the fraction check
        ' compares the typed positive denominator against kota3.
        If kota3 < 0 Then
            kota3 = kota3 * -1
            kota1 = kota1 * -1
        End If


        syof = kota3
        syod = kota1

        kota4 = 100

        ' Every term is drawn divided by mt, which scales both sides by the same factor and leaves
        ' the solution unchanged.
        Dim bmA As Integer() = {Math.Abs(fa1), Math.Abs(fa2), Math.Abs(ba1), Math.Abs(da1)}
        mt = bmA.Max

        yaku = 1

        ' Reduces fa1/mt to lowest terms. Example: fa1 = 2, mt = 3 gives 2/3; da1 = 3, mt = 3
        ' gives 1/1, which bun draws as a plain integer.
        For k = 1 To 100
            If Math.Abs(fa1) Mod k = 0 And mt Mod k = 0 Then
                yaku = k
            End If
        Next

        fa1u = fa1 / yaku
        fa1s = mt / yaku

        yaku = 1

        For k = 1 To 100
            If Math.Abs(fa2) Mod k = 0 And mt Mod k = 0 Then
                yaku = k
            End If
        Next

        fa2u = fa2 / yaku
        fa2s = mt / yaku

        yaku = 1

        For k = 1 To 100
            If Math.Abs(ba1) Mod k = 0 And mt Mod k = 0 Then
                yaku = k
            End If
        Next

        ba1u = ba1 / yaku
        ba1s = mt / yaku

        yaku = 1

        For k = 1 To 100
            If Math.Abs(da1) Mod k = 0 And mt Mod k = 0 Then
                yaku = k
            End If
        Next

        da1u = da1 / yaku
        da1s = mt / yaku

        sdis4 = 0

        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)


        ' Terms are drawn left to right. Each later paste covers the area to its right with white,
        ' so the order matters. When the x term is absent, the constant becomes the leading term
        ' with fu = 1, so no "+" is drawn before it.
        If fa1u = 0 Then
            sdis1 = 0
            sdis2 = bun(sdis1, 0, ba1u, ba1s, 1, "0")
        Else
            sdis1 = bun(0, 0, fa1u, fa1s, 1, "x")
            If ba1u = 0 Then
                sdis2 = 0

            Else
                sdis2 = bun(sdis1, 0, ba1u, ba1s, 2, "0")
            End If
        End If

        ' The "=" sits right after the left side; the right side starts 35 px later to leave it
        ' room.
        ggb.DrawString("=", fntm, Brushes.Black, sdis1 + sdis2, 23)

        sdis3 = bun(sdis1 + sdis2 + 35, 0, fa2u, fa2s, 1, "x")

        If da1u = 0 Then

        Else
            bun(sdis1 + sdis2 + sdis3 + 35, 0, da1u, da1s, 2, "0")
        End If

        ' Plain-text forms of the terms used by yobi: a coefficient of 1 becomes "", -1 becomes
        ' "-", and a constant gets "+" only when a term precedes it.
        f1 = fa1.ToString
        If fa1 = 1 Or fa1 = 0 Then
            f1 = ""
        End If
        If fa1 = -1 Then
            f1 = "-"
        End If

        f2 = fa2.ToString
        If fa2 = 1 Then
            f2 = ""
        End If
        If fa2 = -1 Then
            f2 = "-"
        End If

        If ba1 > 0 Then

            If fa1 = 0 Then
                b1 = ba1.ToString

            Else
                b1 = "+" + ba1.ToString
            End If

        Else

            If ba1 = 0 Then
                b1 = ""
            Else
                b1 = ba1.ToString
            End If

        End If


        If da1 > 0 Then
            d1 = "+" + da1.ToString
        Else
            d1 = da1.ToString
        End If

        If da1 = 0 Then
            d1 = ""
        End If

        ' Compresses the 500 px wide equation canvas into 400 px on the problem image.
        m2.DrawImage(bunvas, 0, 5, 400, 250)


        PictureBox1.Image = me2
        mgbase.Dispose()
        fntm.Dispose()
        fnmojim.Dispose()
        me1.Dispose()
        m2.Dispose()
        pen1.Dispose()


        ' Hidden boxes (hidden at load) hold the expected answer values.
        TextBox1.Text = kota1
        TextBox2.Text = kota3

        TextBox3.Text = mt

        TextBox4.Text = syod / syof


        ' Every new problem starts in integer mode with no fraction sign.
        uekai = 3
        uekaib = 3


        fukai = 1
        kotafugo = ""
        kotafugoa = 1

        fukaib = 1

        kotafugo2 = ""
        kotafugob = 1

        Label1.Text = kotafugo

        TextBox6.Left = 527
        TextBox7.Left = 527
        Label2.Left = 527

        gamen = True


        Button5.Text = "分数"
        Button5.BackColor = Color.Aquamarine

        Label14.BringToFront()
        TextBox5.BringToFront()
        TextBox5.Focus()

        kaitomae()

        ' Draws the fresh, unanswered problem into slot monsu of the record sheet; reportmondai
        ' later redraws the same slot with the graded version.
        monde()

        Me.BringToFront()

        Label18.BringToFront()
        Label19.BringToFront()

        If kaitohan = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False

        kaisetu = False
    End Sub


    ''' <summary>
    ''' Draws the equation as plain text from f1, b1, f2 and d1, assuming about 30 px per character,
    ''' instead of using fraction layout.
    ''' </summary>
    Public Sub yobi()
        sdis4 = 0

        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)

        ' With no x term and no constant on the left, the left side is written as "0".
        If fa1 = 0 And ba1 = 0 Then
            ggb.DrawString("0=", fnt, Brushes.Black, sdis4, 23)
            sdis3 = f2.Length * 30
            ggb.DrawString(f2, fnt, Brushes.Black, sdis4 + 60, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis3 + 60, 15)
            ggb.DrawString(d1, fnt, Brushes.Black, sdis4 + sdis3 + 90, 23)
        Else

            If fa1 = 0 Then
                sdis1 = 0
            Else
                sdis1 = f1.Length * 30

                ggb.DrawString(f1, fnt, Brushes.Black, sdis4, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1, 15)
            End If

            ggb.DrawString(b1, fnt, Brushes.Black, sdis4 + sdis1 + 30, 23)

            sdis2 = b1.Length * 30


            ggb.DrawString("=", fnt, Brushes.Black, sdis4 + sdis1 + sdis2 + 30, 23)

            sdis3 = f2.Length * 30
            ggb.DrawString(f2, fnt, Brushes.Black, sdis4 + sdis1 + sdis2 + 60, 23)

            ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 60, 15)
            ggb.DrawString(d1, fnt, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 90, 23)

        End If

    End Sub

    ''' <summary>
    ''' Allows only digits and Backspace. This also swallows "+", "-", "*" and "/", whose KeyDown
    ''' handlers act as commands.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress

        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then

            e.Handled = True
        End If
    End Sub

    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress

        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then

            e.Handled = True
        End If
    End Sub

    Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs)

        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then

            e.Handled = True
        End If
    End Sub

    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs)

        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then

            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Prompt panel shown while an answer is expected.
    ''' </summary>
    Public Sub kaitomae()

        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)

        Dim fntb As New Font("Arial", 20)
        gc.FillRectangle(Brushes.PaleTurquoise, 0, 0, 170, 124)
        gc.DrawString("答えを入れ", fntb, Brushes.SlateGray, 13, 25)

        gc.DrawString("解答クリック", fntb, Brushes.DimGray, 10, 65)
        gc.Dispose()
        fntb.Dispose()

        PictureBox3.Image = mgc
    End Sub

    ''' <summary>
    ''' Verdict panel for a correct answer.
    ''' </summary>
    Public Sub kaitogosei()

        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)

        Dim fntb As New Font("Arial", 40, FontStyle.Bold)

        gc.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gc.DrawString("正解", fntb, Brushes.Violet, 16, 36)
        gc.Dispose()
        fntb.Dispose()

        PictureBox3.Image = mgc
    End Sub

    ''' <summary>
    ''' Verdict panel for a wrong answer.
    ''' </summary>
    Public Sub kaitogomati()

        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)

        Dim fntb As New Font("Arial", 30)

        gc.FillEllipse(Brushes.Yellow, 0, 0, 170, 124)
        gc.FillRectangle(Brushes.Yellow, 10, 10, 150, 104)
        gc.DrawString("間違い", fntb, Brushes.Gray, 16, 39)
        gc.Dispose()
        fntb.Dispose()

        PictureBox3.Image = mgc
    End Sub

    ''' <summary>
    ''' Panel asking for the next problem, shown after the explanation is opened.
    ''' </summary>
    Public Sub tokikata()

        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)

        Dim fntb As New Font("Arial", 20)
        gc.FillRectangle(Brushes.Moccasin, 0, 0, 170, 124)
        gc.DrawString("次の問題を", fntb, Brushes.SlateGray, 13, 25)

        gc.DrawString("　クリック", fntb, Brushes.DimGray, 20, 65)
        gc.Dispose()
        fntb.Dispose()

        PictureBox3.Image = mgc
    End Sub


    ''' <summary>
    ''' Copies the current problem image into the record sheet without advancing monsu. Example:
    ''' monsu = 13 gives row 3, column 2, so the thumbnail lands at (240, 120) with size 200×55.
    ''' </summary>
    Public Sub monde()

        If kirokuhyouji = True Then

            Form52.Show()
        End If

        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If

        monsux = Math.Ceiling(monsu / 10)

        Dim me1 As New Bitmap(PictureBox1.Image)

        Dim gm As Graphics = Graphics.FromImage(canvasall)

        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        ' Redraws whatever Form52 currently shows, which is canvasall itself, from a copy, so
        ' earlier thumbnails are kept.
        If Form52.PictureBox1.Image IsNot Nothing Then
            Dim me2 As New Bitmap(Form52.PictureBox1.Image)
            Dim r As New Rectangle(0, 0, Form52.PictureBox1.Width, Form52.PictureBox1.Height)

            gm.DrawImage(me2, r)
            me2.Dispose()
        End If


        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()

        Form52.PictureBox1.Image = canvasall

    End Sub
    ''' <summary>
    ''' Same as monde but called after grading, so it overwrites the slot with the marked image and
    ''' then advances monsu to the next slot.
    ''' </summary>
    Public Sub reportmondai()

        If kirokuhyouji = True Then

            Form52.Show()
        End If

        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If

        monsux = Math.Ceiling(monsu / 10)

        Dim me1 As New Bitmap(PictureBox1.Image)

        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        If Form52.PictureBox1.Image IsNot Nothing Then
            Dim me2 As New Bitmap(Form52.PictureBox1.Image)
            Dim r As New Rectangle(0, 0, Form52.PictureBox1.Width, Form52.PictureBox1.Height)

            gm.DrawImage(me2, r)
            me2.Dispose()
        End If


        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()

        Form52.PictureBox1.Image = canvasall

        monsu = monsu + 1

    End Sub

    ''' <summary>
    ''' Grades the answer for the current mode, marks the right-hand panel of the problem image,
    ''' writes the learner's answer there, then records it through reportmondai.
    ''' </summary>
    Public Sub kurikaito()
        Button2.Hide()

        Button1.Show()

        Dim me3 As New Bitmap(PictureBox1.Image)
        Dim g2 As Graphics = Graphics.FromImage(me3)

        Dim pen1 As New Pen(Color.Black, 5)

        Dim fnt2 As New Font("ＭＳ Ｐゴシック", 40)

        Dim fnmoji2 As New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
        If uekai = 2 Then

            ' An incomplete fraction restores the answer button and sets han = True, so Enter can
            ' try again.
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If

            Dim a As Double
            ' A fraction is correct only in lowest terms with a denominator other than 1. Example:
            ' for -3/4, "-" with 3 over 4 passes, while 6/8 or 5/1 fails.
            If kota1 = (CDbl(TextBox7.Text) * kotafugoa) And kota3 = CDbl(TextBox6.Text) And CDbl(TextBox6.Text) <> 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)

                kaitogosei()
                Button1.Focus()

                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString

            Else


                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)

                kaitogomati()

                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString

                ' On a wrong answer the explanation opens automatically when CheckBox1 is ticked.
                If CheckBox1.Checked = True Then
                    Form53.Show()
                    Form53.Focus()
                End If

            End If

        End If

        If uekai = 3 Then

            ' Non-numeric or empty input is treated like the incomplete fraction case: nothing is
            ' graded.
            If TextBox5.Text = "" OrElse Not IsNumeric(TextBox5.Text) Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If

            Dim a As Double


            ' The integer case needs kota3 = 1. Zero is accepted separately whatever kota3 holds.
            If CDbl(TextBox5.Text) = kota1 And kota3 = 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)


                kaitogosei()
                Button1.Focus()

                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString

            Else
                If CDbl(TextBox5.Text) = 0 And kota1 = 0 Then
                    g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)


                    kaitogosei()
                    Button1.Focus()

                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString

                Else
                    ' Exact Double comparison: a terminating decimal typed in full, such as 0.75
                    ' for 3/4, matches, while a repeating value such as 1/3 can never be typed
                    ' exactly and is marked wrong.
                    If CDbl(TextBox5.Text) = syod / syof And kota4 = 100 Then
                        g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)


                        kaitogosei()
                        Button1.Focus()

                        Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString

                    Else

                        g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)

                        kaitogomati()

                        Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString

                        If CheckBox1.Checked = True Then
                            Form53.Show()
                            Form53.Focus()
                        End If

                    End If
                End If

            End If

        End If

        ' Percentage correct as an unrounded Double; for example, 2 of 3 shows 66.666….
        Label10.Text = ((Integer.Parse(Label8.Text) * 100) / Integer.Parse(Label6.Text)).ToString

        g2.DrawString("x", fnmoji2, Brushes.Black, 440, 19)
        g2.DrawString("=", fnt2, Brushes.Black, 470, 28)

        If uekai = 3 Then

            g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 500, 28)
        End If


        ' The fraction bar spans the longer of the two parts, and the shorter part is shifted by
        ' half the length difference. Example: "12" over "5" draws the bar from 515 to 579 and the
        ' 5 at 525.5.
        If uekai = 2 And fukai = 1 Then
            Dim ta As Integer = TextBox7.TextLength
            Dim tb As Integer = TextBox6.TextLength
            g2.DrawLine(pen1, 515, 54, 525 + 27 * Math.Max(ta, tb), 54)


            If ta > tb Then

                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512, 3)

                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512 + 27 * (ta - tb) / 2, 50)

            Else

                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512 + 27 * (tb - ta) / 2, 3)

                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512, 50)

            End If
        End If

        ' With a sign, the sign is drawn at 500 and the whole fraction moves 30 px right.
        If uekai = 2 And fukai = 2 Then
            Dim ta As Integer = TextBox7.TextLength
            Dim tb As Integer = TextBox6.TextLength

            g2.DrawString("-", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Math.Max(ta, tb), 54)


            If ta > tb Then

                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)

                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + 27 * (ta - tb) / 2, 50)

            Else

                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + 27 * (tb - ta) / 2, 3)

                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)

            End If

        End If
        If uekai = 2 And fukai = 3 Then
            Dim ta As Integer = TextBox7.TextLength
            Dim tb As Integer = TextBox6.TextLength

            g2.DrawString("+", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Math.Max(ta, tb), 54)


            If ta > tb Then

                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)

                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + 27 * (ta - tb) / 2, 50)

            Else

                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + 27 * (tb - ta) / 2, 3)

                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)

            End If
        End If

        g2.Dispose()
        pen1.Dispose()
        fnt2.Dispose()
        fnmoji2.Dispose()
        PictureBox1.Image = me3
        PictureBox1.BringToFront()
        ' Marking the problem as graded stops Button1_Click from advancing monsu a second time.
        kaitohan = True

        reportmondai()
    End Sub

    ''' <summary>
    ''' Enter grades only while an answer is pending; otherwise it moves focus to the next-problem
    ''' button. "/" switches the answer mode, and "*" or Left returns to the active input box.
    ''' </summary>
    Private Sub TextBox3_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then

            If han = False Then
                Button1.Focus()

                Exit Sub
            End If
            han = False

            kurikaito()

        End If

        If e.KeyCode = Keys.Divide Then
            gamen = False
            bunseikirikae()
        End If

        If e.KeyCode = Keys.Multiply Then

            If uekai = 3 Then
                TextBox5.Focus()
            End If
            If uekai = 2 Then
                TextBox6.Focus()

            End If
        End If
        If e.KeyCode = Keys.Left Then

            If uekai = 3 Then
                TextBox5.Focus()
            End If
            If uekai = 2 Then
                TextBox6.Focus()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the integer box grades the answer; "/" switches to fraction mode.
    ''' </summary>
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Enter Then


            If han = False Then
                Button1.Focus()

                Exit Sub
            End If
            han = False

            kurikaito()
        End If

        If e.KeyCode = Keys.Divide Then


            gamen = True
            bunseikirikae()

        End If

    End Sub


    ''' <summary>
    ''' Denominator box: "*" or Up moves to the numerator, "+" and "-" set the fraction sign, and
    ''' Enter grades the answer.
    ''' </summary>
    Private Sub TextBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown
        If e.KeyCode = Keys.Enter Then


            If han = False Then
                Button1.Focus()

                Exit Sub
            End If
            han = False

            kurikaito()
        End If


        If e.KeyCode = Keys.Divide Then
            gamen = True
            bunseikirikae()
        End If


        If e.KeyCode = Keys.Multiply Then
            TextBox7.Focus()
        End If


        ' "+" alternates between no sign and "+" according to kotafugokai, not the current sign.
        ' Starting from False, the first press gives no sign and the second gives "+".
        If e.KeyCode = Keys.Add Then
            uekai = 2

            If kotafugokai = True Then
                kotafugo = "+"
                kotafugoa = 1
                fukai = 3

                Label1.Text = kotafugo
                kotafugokai = False

                TextBox6.Left = 550
                TextBox7.Left = 550
                Label2.Left = 550
            Else
                kotafugo = ""
                kotafugoa = 1
                fukai = 1

                Label1.Text = kotafugo
                kotafugokai = True

                TextBox6.Left = 527
                TextBox7.Left = 527
                Label2.Left = 527
            End If
        End If

        ' "-" always sets the negative sign and leaves kotafugokai unchanged.
        If e.KeyCode = Keys.Subtract Then
            uekai = 2

            kotafugo = "-"
            kotafugoa = -1
            fukai = 2

            Label1.Text = kotafugo


            TextBox6.Left = 550
            TextBox7.Left = 550
            Label2.Left = 550
        End If

        If e.KeyCode = Keys.Up Then
            TextBox7.Focus()
        End If


    End Sub


    ''' <summary>
    ''' Numerator box with the same keys as the denominator box; "*" or Down moves to the
    ''' denominator.
    ''' </summary>
    Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyDown

        If e.KeyCode = Keys.Enter Then


            If han = False Then
                Button1.Focus()

                Exit Sub
            End If
            han = False

            kurikaito()
        End If


        If e.KeyCode = Keys.Divide Then
            gamen = True
            bunseikirikae()
        End If


        If e.KeyCode = Keys.Multiply Then
            TextBox6.Focus()
        End If


        If e.KeyCode = Keys.Add Then
            uekai = 2

            If kotafugokai = True Then
                kotafugo = "+"
                kotafugoa = 1
                fukai = 3

                Label1.Text = kotafugo
                kotafugokai = False

                TextBox6.Left = 550
                TextBox7.Left = 550
                Label2.Left = 550
            Else
                kotafugo = ""
                kotafugoa = 1
                fukai = 1

                Label1.Text = kotafugo
                kotafugokai = True

                TextBox6.Left = 527
                TextBox7.Left = 527
                Label2.Left = 527
            End If
        End If


        If e.KeyCode = Keys.Subtract Then
            uekai = 2

            kotafugo = "-"
            kotafugoa = -1
            fukai = 2

            Label1.Text = kotafugo


            TextBox6.Left = 550
            TextBox7.Left = 550
            Label2.Left = 550
        End If


        If e.KeyCode = Keys.Down Then
            TextBox6.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Cycles the fraction sign none → "-" → "+" → none, and moves the fraction boxes to match.
    ''' Nothing happens while gamen is False.
    ''' </summary>
    Public Sub kotafugoatai()

        If gamen = True Then
            fukai = fukai + 1
            If fukai > 3 Then
                fukai = 1
            End If
            If fukai = 1 Then
                kotafugo = ""
                kotafugoa = 1


                TextBox6.Left = 527
                TextBox7.Left = 527
                Label2.Left = 527

            End If
            If fukai = 2 Then
                kotafugo = "-"
                kotafugoa = -1



                TextBox6.Left = 550
                TextBox7.Left = 550
                Label2.Left = 550

            End If
            If fukai = 3 Then
                kotafugo = "+"
                kotafugoa = 1


                TextBox6.Left = 550
                TextBox7.Left = 550
                Label2.Left = 550

            End If

            TextBox6.Focus()
            Label1.Text = kotafugo
        End If

    End Sub


    ''' <summary>
    ''' Switches between integer mode (3) and fraction mode (2); from 3 it wraps to 2. Button5 then
    ''' shows the name of the other mode.
    ''' </summary>
    Public Sub bunseikirikae()

        uekai = uekai + 1
        If uekai > 3 Then
            uekai = 2
        End If


        If uekai = 2 Then
            PictureBox2.BringToFront()
            Label1.BringToFront()
            Label2.BringToFront()
            TextBox6.BringToFront()
            TextBox7.BringToFront()
            Button4.Show()

            Button5.Text = "整数"
            TextBox6.Focus()
        End If
        If uekai = 3 Then
            PictureBox2.BringToFront()
            TextBox5.BringToFront()
            Button4.Hide()

            Button5.Text = "分数"
            TextBox5.Focus()

        End If

    End Sub

    ''' <summary>
    ''' The integer box also accepts "-" and "." so that negative and decimal answers can be typed.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress

        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "."c Then


            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Closes the companion forms along with this one.
    ''' </summary>
    Private Sub Form51_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed

        Form52.Close()


        Form53.Close()


        Form16.Close()


        Form17.Close()


        Form26.Close()


        Form28.Close()


        Form27.Close()
    End Sub

    ''' <summary>
    ''' Help text listing the keyboard shortcuts for switching mode, moving between boxes and
    ''' changing the sign.
    ''' </summary>
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
        MessageBox.Show("カーソルがTextBox内にあるとき" + vbLf + vbLf + "　分数と整数の切替えは，「/」でも切替えができます。" + vbLf + vbLf + "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" + vbLf + vbLf + "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Enter on the next-problem button grades the answer only while one is pending.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Enter Then

            If han = False Then Exit Sub
            han = False
            kurikaito()
        End If
    End Sub

    ''' <summary>
    ''' Draws one term, a signed integer or fraction optionally followed by the variable moji ("0"
    ''' means a constant), into mgbb. It pastes mgbb onto bunvas at (xx, yy) and returns the term's
    ''' width in pixels, estimated at 30 px per character.
    ''' </summary>
    Function bun(ByVal xx As Integer, ByVal yy As Integer, ByVal buna As Integer, ByVal bunb As Integer, ByVal fu As Integer, ByVal moji As String) As Integer

        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)

        Dim bunhaba, sabun, fugouhaba, tugix As Integer

        Dim bunsi As String = Math.Abs(buna).ToString

        Dim bunbo As String = Math.Abs(bunb).ToString

        Dim fugou As Integer

        ' The sign comes from the product, so a zero numerator counts as positive.
        If buna * bunb < 0 Then
            fugou = -1
        Else
            fugou = 1
        End If

        ' fu = 0 never draws a sign; fu = 1 draws only "-"; fu = 2 draws "+" or "-". Each drawn
        ' sign takes 35 px.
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

        ' For a whole number, a coefficient of 1 on a variable is omitted (1x → x), but a constant
        ' 1 is still drawn.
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


            ' A zero numerator draws "0" but leaves the width at 0, or 5 when a variable follows.
            If buna = 0 Then

                gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23)

            Else

                ' Centres the shorter part. Example: 5/12 gives sabun = 15, so the 5 is drawn 15
                ' px further right; the width is 2·30 + 13 = 73.
                sabun = (Math.Abs(bunbo.Length - bunsi.Length) * 30) / 2

                If bunsi.Length <= bunbo.Length Then

                    gb.DrawString(bunbo, fnt, Brushes.Black, fugouhaba + 3, 45)
                    gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba + 3 + sabun, 0)

                    bunhaba = bunbo.Length * 30 + 13
                Else

                    gb.DrawString(bunbo, fnt, Brushes.Black, fugouhaba + 3 + sabun, 45)
                    gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba + 3, 0)

                    bunhaba = bunsi.Length * 30 + 13
                End If

                gb.DrawLine(bunpen, fugouhaba + 5, 50, fugouhaba + bunhaba, 50)

                tugix = fugouhaba + bunhaba - 4
            End If

        End If

        If moji = "0" Then

        Else

            If buna = 0 Then

                tugix = tugix + 5

            Else

                gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
                tugix = tugix + (moji.Length) * 30 + 10

            End If
        End If

        ' The whole 400×160 scratch image is pasted, so anything already on bunvas to the right of
        ' xx is painted over.
        ggb.DrawImage(mgbb, xx, yy)

        Return tugix
    End Function

    ''' <summary>
    ''' Leaving any input box re-enables sign cycling and restores Button5's colour.
    ''' </summary>
    Private Sub TextBox5_LostFocus(sender As Object, e As EventArgs) Handles TextBox5.LostFocus
        gamen = True
        Button5.BackColor = Color.Aquamarine
    End Sub

    Private Sub TextBox6_LostFocus(sender As Object, e As EventArgs) Handles TextBox6.LostFocus
        gamen = True
        Button5.BackColor = Color.Aquamarine
    End Sub

    Private Sub TextBox7_LostFocus(sender As Object, e As EventArgs) Handles TextBox7.LostFocus
        gamen = True
        Button5.BackColor = Color.Aquamarine
    End Sub
End Class
