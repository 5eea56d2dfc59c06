''' <summary>
''' Runs a drill of randomly generated linear equations in x, grades the typed answer and keeps a
''' picture record of up to 30 problems. Button1_Click builds a problem in one of six patterns and
''' draws it through bunvas, with bun for fractions, into PictureBox1. It stores the reduced answer
''' in kota1 and kota3 and copies the bare question into a slot of canvasall through monde. The
''' learner answers as an integer or decimal in TextBox5 (uekai 3) or as a signed fraction in
''' TextBox7 over TextBox6 (uekai 2), switched with Button5 or the "/" key. kurikaito, reached by
''' Button2 or Enter, compares the entry, paints the verdict beside the equation, updates the
''' counters and calls reportmondai, which overwrites the slot and advances monsu. The flags han,
''' kaitohan and kaisetu keep each problem scored once and decide how a skipped problem uses up its
''' slot.
''' </summary>
Public Class Form11
    Public fa1, fa1u, fa1s, fa2, fa2u, fa2s As Integer '係数の分子、分母など
    Public ba1, ba1u, ba1s, ba2, ba2u, ba2s As Integer '変数の分子、分母など
    Public da1, da1u, da1s, da2, da2u, da2s As Integer '定数の分子、分母など
    ''' <summary>
    ''' monsu is the 1-based record slot of the current problem; monde and reportmondai turn it into
    ''' monsux (column) and monsuy (row, 1 to 10). uekai is the answer mode: 3 reads TextBox5, 2
    ''' reads a fraction from TextBox7 over TextBox6. syod and syof keep the unreduced dividend and
    ''' divisor used for the decimal check in kurikaito.
    ''' </summary>
    Public syof, syod, monsu, monsux, monsuy, uekai, uekaib, yaku As Integer '問題作成の整数
    ''' <summary>
    ''' After the Select Case in Button1_Click it holds the pattern 0 to 5: x+b=c, ax=b with an
    ''' integer answer, ax=b with a fractional answer, ax=b with one-decimal numbers, (a/b)x=c and
    ''' (a/b)x=c/d.
    ''' </summary>
    Public moncase As Integer '問題のパターン
    Public sdis1, sdis2, sdis3, sdis4 As Integer '表示距離
    Public kotafugo, kotafugo2 As String 'テキストの符号
    Public fugo, fugof, fugob As String '表示符号の語句
    Public f1 As String
    Public f2u, f2s, b1, b2 As String
    ''' <summary>
    ''' kota1 and kota3 hold the answer as a reduced fraction with kota3 positive, kota3 being 1
    ''' when the answer is an integer. kota4 = 100 marks a problem whose answer may also be typed as
    ''' a decimal.
    ''' </summary>
    Public fugofa, fugoba, kota1, kota2, kota3, kota4, kotafu As Integer  '答えの係数など
    ''' <summary>
    ''' kotafugoa is the sign multiplier (1 or -1) applied to the typed numerator; fukai records
    ''' which sign is shown: 1 none, 2 minus, 3 plus.
    ''' </summary>
    Public kotafugoa, kotafugob, fukaib, fukai As Integer '答えの符号をいれるため
    ''' <summary>
    ''' Record sheet shown in Form12; its size is taken from Form12.PictureBox1 when this form is
    ''' created, and each problem is drawn into a 200 by 55 cell on a 240 by 60 grid.
    ''' </summary>
    Public canvasall As New Bitmap(Form12.PictureBox1.Width, Form12.PictureBox1.Height)  'Canvas
    ''' <summary>
    ''' han is True from the moment a problem is shown until it is graded or its solution is opened;
    ''' the Enter paths check it and every grading path clears it. kirokuhyouji tells whether the
    ''' record window is meant to be visible.
    ''' </summary>
    Public kirokuhyouji, han As Boolean
    Public sspeed As Integer
    ''' <summary>
    ''' kaitohan is set once the current problem has been graded, kaisetu once its solution window
    ''' was opened; Button1_Click reads the pair to decide whether monsu must be advanced for a
    ''' skipped problem. kotafugokai is the toggle that makes the Add key alternate between plus and
    ''' no sign.
    ''' </summary>
    Public kaitohan, kaisetu, kotafugokai, kotafugokaib As Boolean

    ''' <summary>
    ''' Scratch canvas the equation is composed on before it is copied into PictureBox1; ggb draws
    ''' on it and bun pastes fraction pieces into it.
    ''' </summary>
    Dim bunvas As New Bitmap(400, 250)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    Dim mgaa As New Bitmap(500, 160)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Working bitmap for bun: each fraction is drawn here first and then pasted into bunvas at the
    ''' caller's position.
    ''' </summary>
    Dim mgbb As New Bitmap(400, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As New Font("Times New Roman", 40, (FontStyle.Bold Or FontStyle.Italic))
    Dim bunpen As New Pen(Color.Black, 4)
    ''' <summary>
    ''' When False, Button4 no longer cycles the fraction sign; the LostFocus handler of each entry
    ''' box sets it back to True.
    ''' </summary>
    Dim gamen As Boolean

    ''' <summary>
    ''' Shows the solution: swaps the answer prompt in PictureBox3 for the next-problem prompt and
    ''' opens Form13. Before the first problem PictureBox1 has no image, so nothing more happens.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click '解説
        ' Button2 is hidden and han cleared, so the problem can no longer be checked, from the
        ' button or by Enter, after its solution is shown.
        Button1.Show()
        Button2.Hide()
        han = False
        Call tokikata()
        If PictureBox1.Image Is Nothing = True Then
            Exit Sub
        End If

        Form13.Show()
        ' Together with kaitohan this tells Button1_Click whether the problem was left ungraded,
        ' in which case reportmondai never advanced monsu for it.
        kaisetu = True
        Form13.Focus()
    End Sub

    ''' <summary>
    ''' Toggles the answer mode between integer and fraction entry.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Call bunseikirikae()
    End Sub

    ''' <summary>
    ''' Cycles the sign of a fraction answer.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Call kotafugoatai()
    End Sub

    ''' <summary>
    ''' Initial state: record window on, first slot, integer entry, no fraction sign, sign button
    ''' hidden and the fraction boxes at their unsigned position 527. TextBox1, TextBox2 and
    ''' TextBox4 stay hidden although Button1_Click writes into them.
    ''' </summary>
    Private Sub Form11_Load(sender As Object, e As EventArgs) Handles Me.Load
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
        sspeed = 0
        kaitohan = False
        kaisetu = False
        TextBox6.Left = 527
        TextBox7.Left = 527
        Label2.Left = 527
        gamen = True
    End Sub

    ''' <summary>
    ''' Toggles the record window. Showing it reattaches canvasall, so Form12 displays every slot
    ''' drawn so far, including those drawn while it was hidden.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"

        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form12.Hide()

        End If
        If kirokuhyouji = True Then
            Form12.Show()
            Form12.PictureBox1.Image = canvasall
        End If


    End Sub

    ''' <summary>
    ''' Clearing han first keeps Enter from grading the same answer again; kurikaito sets it back
    ''' only when the entry is empty or not a number.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        han = False
        Call kurikaito()
    End Sub

    ''' <summary>
    ''' Starts the next problem, or opens Form14 once the last slot is used. Each new problem draws
    ''' the equation, computes its answer in kota1 and kota3, resets the entry controls to integer
    ''' mode and records the bare question in its slot through monde.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' monsu above 30 means reportmondai has already advanced past the last slot after problem
        ' 30 was graded.
        If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
            ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
            ' restart the first problem goes in slot 1.
            kaisetu = False
            Form14.Show()
            Form14.BringToFront()
        Else

            ' A problem whose solution was opened without grading never reached reportmondai, so
            ' its slot is passed over here instead.
            If kaitohan = False And kaisetu = True Then
                monsu = monsu + 1
            End If
            kaitohan = False
            kaisetu = False
            han = True
            Button2.Show()
            ' Label6 counts the problems shown and must hold integer text; it is the divisor of
            ' the rate in kurikaito.
            Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString
            TextBox5.Text = ""
            TextBox6.Text = ""
            TextBox7.Text = ""
            Button1.Text = "次の問題"
            ' Button1 stays hidden until the problem is graded or its solution is opened, so a new
            ' problem is not offered over an unanswered one.
            Button1.Hide()
            Form13.Close()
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
            ' A blank 800 by 100 bitmap is put in PictureBox1 and copied into me2 stretched to 420
            ' by 370, which leaves the new image white before the equation is drawn over it.
            Dim mgbase As New Bitmap(800, 100)
            Dim gbase As Graphics = Graphics.FromImage(mgbase)
            gbase.FillRectangle(Brushes.White, 0, 0, 800, 114)
            Dim fntm As New Font("ＭＳ Ｐゴシック", 40)
            Dim fnmojim As New Font("Times New Roman", 40, (FontStyle.Bold))
            PictureBox1.Image = mgbase
            Dim me1 As New Bitmap(PictureBox1.Image) 'イメージの取り込み
            Dim me2 As New Bitmap(PictureBox1.Width, PictureBox1.Height)
            Dim m2 As Graphics = Graphics.FromImage(me2)
            m2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            m2.DrawImage(me1, 0, 0, 420, 370)
            Dim pen1 As New Pen(Color.Black, 5)
            Dim rnd As New Random
            ' Values 0 to 3 give pattern 0 (40 percent), 4 and 5 give pattern 1 (20 percent), and
            ' 6, 7, 8 and 9 each give one of patterns 2 to 5 (10 percent each).
            moncase = rnd.Next(0, 10)
            Dim l As Integer
            ' Only moncases 2 to 5 accept a decimal answer; they set kota4 = 100 again below.
            kota4 = 0
            Select Case moncase
                Case 0 To 3 'ax+b=c
                    moncase = 0
                    ' rnd.Next(0, 4) < 2 picks the positive branch half the time; b is 1 to 9 in
                    ' size and never 0, so a term always follows x.
                    If rnd.Next(0, 4) < 2 Then
                        ba1 = rnd.Next(1, 10)
                    Else
                        ba1 = rnd.Next(1, 10) * -1
                    End If
                    ' A positive b needs an explicit plus sign; a negative one already carries its
                    ' minus from ToString.
                    If ba1 > 0 Then
                        b1 = "+" & ba1.ToString
                    Else
                        b1 = ba1.ToString
                    End If

                    If rnd.Next(0, 4) < 2 Then
                        da1 = rnd.Next(1, 10)
                    Else
                        da1 = rnd.Next(1, 10) * -1
                    End If
                    ' bunvas is reused for every problem, so it is cleared before the new equation
                    ' is drawn.
                    ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                    sdis1 = 100
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis1, 15)
                    ggb.DrawString(b1, fntm, Brushes.Black, sdis1 + 30, 23)
                    ' Text is laid out at about 30 pixels per character, so "=" lands right after
                    ' b; for b1 = "-7" it is drawn at 100 + 60 + 30 = 190.
                    sdis2 = b1.Length * 30
                    ggb.DrawString("=" & da1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + 30, 23)
                    m2.DrawImage(bunvas, 0, 5, 400, 250)
                    ' x + b = c gives x = c - b; for b = -7 and c = 3 the answer is 10.
                    kota1 = da1 - ba1
                    kota3 = 1
                Case 4 To 5 'ax=b
                    moncase = 1
                    ' fa1 is 2 to 9 in size, so the coefficient never shows as 1 or -1.
                    If rnd.Next(0, 4) < 2 Then
                        fa1 = rnd.Next(2, 10)
                    Else
                        fa1 = rnd.Next(2, 10) * -1
                    End If
                    ' The answer is chosen first and the right side computed as fa1 times it,
                    ' which makes the answer an integer; for fa1 = -4 and kota1 = 3 the equation
                    ' is -4x=-12.
                    If rnd.Next(0, 4) < 2 Then
                        kota1 = rnd.Next(0, 10)
                    Else
                        kota1 = rnd.Next(1, 10) * -1
                    End If
                    f1 = fa1.ToString
                    da1 = fa1 * kota1
                    kota3 = 1
                    ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                    sdis1 = 100
                    ggb.DrawString(f1, fntm, Brushes.Black, sdis1, 23)
                    sdis2 = f1.Length * 30
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis1 + sdis2, 15)
                    ggb.DrawString("=" & da1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + 30, 23)
                    m2.DrawImage(bunvas, 0, 5, 400, 250)
                Case 6 'ax=b
                    moncase = 2
                    ' Both numbers are 2 to 19 in size, so the answer is often a fraction and
                    ' their common divisor cannot exceed 19.
                    If rnd.Next(0, 4) < 2 Then
                        fa1 = rnd.Next(2, 20)
                    Else
                        fa1 = rnd.Next(2, 20) * -1
                    End If
                    If rnd.Next(0, 4) < 2 Then
                        da1 = rnd.Next(2, 20)
                    Else
                        da1 = rnd.Next(2, 20) * -1
                    End If
                    f1 = fa1.ToString
                    yaku = 1
                    ' Keeps the largest l up to 20 that divides both; Mod gives 0 for negative
                    ' multiples too, so the signs do not matter.
                    For l = 1 To 20
                        If fa1 Mod l = 0 And da1 Mod l = 0 Then
                            yaku = l
                        End If
                    Next
                    ' Dividing by the common divisor is exact, so the Double quotient goes back
                    ' into the Integer without rounding.
                    fa2 = fa1 / yaku
                    da2 = da1 / yaku
                    ' The sign is moved to the numerator so kota3 stays positive. For fa1 = -6 and
                    ' da1 = 4: yaku = 2, fa2 = -3, da2 = 2, giving kota1 = -2 and kota3 = 3, that
                    ' is x = -2/3. When fa2 is 1 or -1 the answer is the integer da2 or -da2.
                    If fa2 = 1 Then
                        kota1 = da2
                        kota3 = 1
                    ElseIf fa2 = -1 Then
                        kota1 = da2 * -1
                        kota3 = 1
                    Else
                        If fa2 > 0 Then
                            kota1 = da2
                            kota3 = fa2
                        Else
                            kota1 = da2 * -1
                            kota3 = fa2 * -1
                        End If
                    End If
                    ' The unreduced pair lets kurikaito accept the decimal da1 / fa1 as well, for
                    ' example 0.75 for 4x=3.
                    syof = fa1
                    syod = da1
                    kota4 = 100
                    ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                    sdis1 = 100
                    ggb.DrawString(f1, fntm, Brushes.Black, sdis1, 23)
                    sdis2 = f1.Length * 30
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis1 + sdis2, 15)
                    ggb.DrawString("=" & da1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + 30, 23)
                    m2.DrawImage(bunvas, 0, 5, 400, 250)

                Case 7 'ax=b
                    moncase = 3
                    ' fa1 and da1 are ten times the shown coefficient and right side, so both
                    ' display with one decimal place while the answer da1 / fa1 is unchanged by
                    ' the scaling.
                    If rnd.Next(0, 4) < 2 Then
                        fa1 = rnd.Next(2, 50)
                    Else
                        fa1 = rnd.Next(2, 50) * -1
                    End If
                    ' A multiple of 10 would display as a whole number, so it is replaced by a
                    ' positive value from 2 to 9, shown as 0.2 to 0.9.
                    If Math.Abs(fa1) Mod 10 = 0 Then
                        fa1 = rnd.Next(2, 10)
                    End If
                    If rnd.Next(0, 4) < 2 Then
                        ' da1 is even and 4 to 98 in size, so it shows as 0.4 to 9.8; the divisor
                        ' search below runs to 100 to cover it.
                        da1 = rnd.Next(2, 50) * 2
                    Else
                        da1 = rnd.Next(2, 50) * -2
                    End If
                    yaku = 1
                    For l = 1 To 100
                        If fa1 Mod l = 0 And da1 Mod l = 0 Then
                            yaku = l
                        End If
                    Next
                    fa2 = fa1 / yaku
                    da2 = da1 / yaku
                    If fa2 = 1 Then
                        kota1 = da2
                        kota3 = 1
                    ElseIf fa2 = -1 Then
                        kota1 = da2 * -1
                        kota3 = 1
                    Else
                        If fa2 > 0 Then
                            kota1 = da2
                            kota3 = fa2
                        Else
                            kota1 = da2 * -1
                            kota3 = fa2 * -1
                        End If
                    End If
                    ' For fa1 = 25 and da1 = 30 the equation is 2.5x=3; yaku = 5 gives kota1 = 6
                    ' and kota3 = 5, and the decimal 1.2 = 30 / 25 is also accepted.
                    syof = fa1
                    syod = da1
                    kota4 = 100
                    ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                    sdis1 = 50
                    ggb.DrawString((fa1 / 10).ToString, fntm, Brushes.Black, sdis1, 23)
                    ' The "x" is placed by the length of the shown decimal text times 30, less 20.
                    sdis2 = (fa1 / 10).ToString.Length * 30 - 20
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis1 + sdis2, 15)
                    ggb.DrawString("=" & (da1 / 10).ToString, fntm, Brushes.Black, sdis1 + sdis2 + 30, 23)
                    m2.DrawImage(bunvas, 0, 5, 400, 250)
                Case 8 'a/bx=c
                    moncase = 4
                    ' The coefficient is fa1u / fa1s with fa1s from 2 to 9.
                    If rnd.Next(0, 4) < 2 Then
                        fa1u = rnd.Next(1, 10)
                    Else
                        fa1u = rnd.Next(1, 10) * -1
                    End If
                    fa1s = rnd.Next(2, 10)
                    ' Equal magnitudes would make the coefficient 1 or -1, so fa1s is raised by
                    ' one, which can make it 10.
                    If Math.Abs(fa1u) = fa1s Then
                        fa1s = fa1s + 1
                    End If
                    yaku = 1
                    ' Both parts are at most 10 in size, so the largest l up to 10 that divides
                    ' both is their greatest common divisor.
                    For l = 1 To 10
                        If fa1u Mod l = 0 And fa1s Mod l = 0 Then
                            yaku = l
                        End If
                    Next
                    fa1u = fa1u / yaku
                    fa1s = fa1s / yaku
                    If rnd.Next(0, 4) < 2 Then
                        da1 = rnd.Next(0, 10)
                    Else
                        da1 = rnd.Next(1, 10) * -1
                    End If
                    ' (a/b)x = c gives x = c·b / a. For a/b = -2/3 and c = 4: kota1 = 12 and kota3
                    ' = -2, reduced by 2 to 6 and -1, then the sign moves up to give x = -6.
                    kota1 = da1 * fa1s
                    kota3 = fa1u
                    yaku = 1
                    ' When c is 0 every l divides kota1, so the loop reduces kota3 to 1 or -1 and
                    ' the answer ends as 0 over 1.
                    For l = 1 To 100
                        If kota1 Mod l = 0 And kota3 Mod l = 0 Then
                            yaku = l
                        End If
                    Next
                    kota1 = kota1 / yaku
                    kota3 = kota3 / yaku
                    If kota3 < 0 Then
                        kota1 = kota1 * -1
                        kota3 = kota3 * -1
                    End If
                    syof = kota3
                    syod = kota1
                    kota4 = 100
                    ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                    sdis1 = 50
                    ' bun draws the signed fraction and the x starting at sdis1 and returns the
                    ' width it used, so "=" follows directly; fu = 1 shows a minus only for a
                    ' negative coefficient.
                    sdis2 = bun(sdis1, 0, fa1u, fa1s, 1, "x")
                    ggb.DrawString("=" & da1.ToString, fntm, Brushes.Black, sdis1 + sdis2, 23)
                    m2.DrawImage(bunvas, 0, 5, 400, 250)


                Case 9 'a/bx=c/d 
                    moncase = 5
                    If rnd.Next(0, 4) < 2 Then
                        fa1u = rnd.Next(1, 10)
                    Else
                        fa1u = rnd.Next(1, 10) * -1
                    End If
                    fa1s = rnd.Next(2, 10)
                    If Math.Abs(fa1u) = fa1s Then
                        fa1s = fa1s + 1
                    End If
                    yaku = 1
                    For l = 1 To 10
                        If fa1u Mod l = 0 And fa1s Mod l = 0 Then
                            yaku = l
                        End If
                    Next
                    fa1u = fa1u / yaku
                    fa1s = fa1s / yaku
                    If rnd.Next(0, 4) < 2 Then
                        da1u = rnd.Next(1, 10)
                    Else
                        da1u = rnd.Next(1, 10) * -1
                    End If
                    da1s = rnd.Next(2, 10)
                    If Math.Abs(da1u) = da1s Then
                        da1s = da1s + 1
                    End If
                    yaku = 1
                    For l = 1 To 10
                        If da1u Mod l = 0 And da1s Mod l = 0 Then
                            yaku = l
                        End If
                    Next
                    da1u = da1u / yaku
                    da1s = da1s / yaku
                    ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                    sdis1 = 50
                    ' bun pastes a whole 400-pixel-wide block of its scratch bitmap, covering
                    ' anything already on bunvas to the right of its position, so the left side is
                    ' drawn before "=" and the right side last.
                    sdis2 = bun(sdis1, 0, fa1u, fa1s, 1, "x")
                    ggb.DrawString("=", fntm, Brushes.Black, sdis1 + sdis2, 23)
                    ' moji = "0" tells bun to draw the number alone, with no letter.
                    bun(sdis1 + sdis2 + 30, 0, da1u, da1s, 1, "0")
                    m2.DrawImage(bunvas, 0, 5, 400, 250)
                    ' (a/b)x = c/d gives x = c·b / (d·a). For 2/3 and 4/5: kota1 = 12 and kota3 =
                    ' 10, reduced to 6/5.
                    kota1 = da1u * fa1s
                    kota3 = da1s * fa1u
                    yaku = 1
                    For l = 1 To 100
                        If kota1 Mod l = 0 And kota3 Mod l = 0 Then
                            yaku = l
                        End If
                    Next
                    kota1 = kota1 / yaku
                    kota3 = kota3 / yaku
                    If kota3 < 0 Then
                        kota1 = kota1 * -1
                        kota3 = kota3 * -1
                    End If
                    syof = kota3
                    syod = kota1
                    kota4 = 100
            End Select
            ' me2 replaces the blank mgbase in PictureBox1 before mgbase is disposed, so the
            ' picture box is not left holding a disposed bitmap.
            PictureBox1.Image = me2
            mgbase.Dispose()
            gbase.Dispose()
            fntm.Dispose()
            fnmojim.Dispose()
            me1.Dispose()
            m2.Dispose()
            pen1.Dispose()
            ' The hidden text boxes receive the answer numerator, denominator and fa1u; fa1u keeps
            ' its earlier value in patterns that do not set it.
            TextBox1.Text = kota1
            TextBox2.Text = kota3
            TextBox4.Text = fa1u
            ' Every problem starts in integer mode with no fraction sign and the fraction boxes at
            ' their unsigned position.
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
            ' monde must run after me2 is in PictureBox1, because it copies PictureBox1.Image into
            ' the record.
            Call kaitomae()
            Call monde()
            Me.BringToFront()
            Label18.BringToFront()
            Label19.BringToFront()

            If kaitohan = False And kaisetu = True Then
                monsu = monsu + 1
            End If
            kaitohan = False
            kaisetu = False

        End If
    End Sub

    ''' <summary>
    ''' The fraction boxes accept only digits and Backspace; the sign is kept apart in kotafugoa.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        If Not ((Asc("0") <= Asc(e.KeyChar) AndAlso Asc(e.KeyChar) <= Asc("9")) OrElse e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        If Not ((Asc("0") <= Asc(e.KeyChar) AndAlso Asc(e.KeyChar) <= Asc("9")) OrElse e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not ((Asc("0") <= Asc(e.KeyChar) AndAlso Asc(e.KeyChar) <= Asc("9")) OrElse e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not ((Asc("0") <= Asc(e.KeyChar) AndAlso Asc(e.KeyChar) <= Asc("9")) OrElse e.KeyChar = ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Each of these four methods paints a fresh status panel into PictureBox3: the answer prompt,
    ''' correct, wrong, and the next-problem prompt. A new bitmap is made each time and replaces the
    ''' previous one.
    ''' </summary>
    Sub kaitomae()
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
    Sub kaitogosei()
        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As New Font("Arial", 40, FontStyle.Bold)
        gc.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gc.DrawString("正解", fntb, Brushes.Violet, 16, 36)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub
    Sub kaitogomati()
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
    Sub tokikata()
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
    ''' Copies the freshly drawn question into its record slot without advancing monsu, so
    ''' reportmondai can later overwrite the same slot with the graded image.
    ''' </summary>
    Sub monde()
        If kirokuhyouji = True Then Form12.Show()
        ' monsu 13 gives monsuy = 3 and monsux = Ceiling(1.3) = 2, so the image lands at (240,
        ' 120); monsu 20 gives monsuy = 10 and lands at (240, 540).
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)
        Dim me1 As New Bitmap(PictureBox1.Image) 'イメージの取り込み

        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' The displayed record is copied into a separate bitmap before being drawn back over
        ' canvasall, since the picture box normally already shows canvasall itself.
        If Form12.PictureBox1.Image Is Nothing Then
        Else
            Dim me2 As New Bitmap(Form12.PictureBox1.Image) 'イメージの取り込み
            gm.DrawImage(me2, 0, 0, Form12.PictureBox1.Width, Form12.PictureBox1.Height)
            me2.Dispose()
        End If

        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form12.PictureBox1.Image = canvasall

    End Sub
    ''' <summary>
    ''' Same slot drawing as monde, but for the graded image, and it then advances monsu so the next
    ''' problem takes the next slot; Button1_Click relies on monsu above 30 meaning all slots are
    ''' filled.
    ''' </summary>
    Sub reportmondai()


        If kirokuhyouji = True Then Form12.Show()
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)
        Dim me1 As New Bitmap(PictureBox1.Image) 'イメージの取り込み

        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        If Form12.PictureBox1.Image Is Nothing Then
        Else
            Dim me2 As New Bitmap(Form12.PictureBox1.Image) 'イメージの取り込み
            gm.DrawImage(me2, 0, 0, Form12.PictureBox1.Width, Form12.PictureBox1.Height)
            me2.Dispose()
        End If

        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form12.PictureBox1.Image = canvasall
        monsu = monsu + 1

    End Sub
    ''' <summary>
    ''' Grades the entry for the current mode, paints a cyan (correct) or yellow (wrong) box right
    ''' of the equation with the learner's answer in it, updates the counters and the rate, and
    ''' hands the image to reportmondai.
    ''' </summary>
    Sub kurikaito()
        Button2.Hide()
        Button1.Show()

        Dim me3 As New Bitmap(PictureBox1.Image) 'イメージの取り込み
        Dim g2 As Graphics = Graphics.FromImage(me3)
        Dim pen1 As New Pen(Color.Black, 5)

        Dim fnt2 As New Font("ＭＳ Ｐゴシック", 40)
        Dim fnmoji2 As New Font("Times New Roman", 40, (FontStyle.Bold Or FontStyle.Italic))

        If uekai = 2 Then
            ' An empty numerator or denominator is not graded; Button2 comes back and han is
            ' restored so Enter works again.
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' The fraction must be in lowest terms with its sign given by the sign control: for x
            ' = -2/3, 2 over 3 with the minus sign is right and 4 over 6 is wrong. A denominator
            ' of 1 is always rejected, so integer answers must be given in integer mode.
            If kota1 = TextBox7.Text * kotafugoa And kota3 = TextBox6.Text And TextBox6.Text <> 1 Then
                ' The verdict box covers x 420 to 634, right of the equation; the answer is drawn
                ' into it further down.
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                Call kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                ' With CheckBox1 checked, a wrong answer opens the solution at once.
                If CheckBox1.Checked = True Then
                    Form13.Show()
                    Form13.Focus()
                End If
            End If
        End If
        If uekai = 3 Then
            ' IsNumeric rejects strings the key filter lets through, such as a lone "-" or "1-2".
            If TextBox5.Text = "" OrElse Not IsNumeric(TextBox5.Text) Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' A plain number matches only an integer answer (kota3 = 1); the text is compared as a
            ' number, so "-3" and "-03" both match -3.
            If TextBox5.Text = kota1 And kota3 = 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            ElseIf TextBox5.Text = 0 And kota1 = 0 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            ElseIf TextBox5.Text = (syod / syof) And kota4 = 100 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                Call kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                If CheckBox1.Checked = True Then
                    Form13.Show()
                    Form13.Focus()
                End If
            End If
        End If
        ' Rate in percent: correct count times 100 divided by problems shown, with floating
        ' division, so 2 of 3 shows about 66.67 with many more decimals.
        Label10.Text = ((Integer.Parse(Label8.Text)) * 100 / Integer.Parse(Label6.Text)).ToString
        ' The answer is written out as "x = ..." inside the verdict box, starting at x 440.
        g2.DrawString("x", fnmoji2, Brushes.Black, 440 + 0, -5 + 8 + 16)
        g2.DrawString("=", fnt2, Brushes.Black, 440 + 30, -5 + 8 + 25)
        If uekai = 3 Then g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 440 + 60, -5 + 8 + 25)
        If uekai = 2 And fukai = 1 Then
            ' The bar spans the longer of numerator and denominator at 27 pixels per digit and the
            ' shorter one is centred: 12 over 5 gives a bar from 515 to 579 and the 5 drawn at 512
            ' + 13.5.
            Dim lenn As Integer = TextBox7.TextLength
            Dim lend As Integer = TextBox6.TextLength
            g2.DrawLine(pen1, 515, 54, 525 + 27 * Math.Max(lenn, lend), 54)
            If lenn > lend Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512, -5 + 8)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512 + (27 * (lenn - lend)) / 2, 45 + 5)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512 + (27 * (lend - lenn)) / 2, -5 + 8)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512, 45 + 5)
            End If
        End If
        ' With a sign the fraction moves 30 pixels right and the sign is drawn at 500, where an
        ' integer answer would start.
        If uekai = 2 And fukai = 2 Then
            Dim lenn As Integer = TextBox7.TextLength
            Dim lend As Integer = TextBox6.TextLength
            g2.DrawString("-", fnt2, Brushes.Black, 440 + 60, -5 + 8 + 25)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Math.Max(lenn, lend), 54)
            If lenn > lend Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, -5 + 8)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (lenn - lend)) / 2, 45 + 5)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (lend - lenn)) / 2, -5 + 8)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 45 + 5)
            End If
        End If
        If uekai = 2 And fukai = 3 Then
            Dim lenn As Integer = TextBox7.TextLength
            Dim lend As Integer = TextBox6.TextLength
            g2.DrawString("+", fnt2, Brushes.Black, 440 + 60, -5 + 8 + 25)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Math.Max(lenn, lend), 54)
            If lenn > lend Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, -5 + 8)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (lenn - lend)) / 2, 45 + 5)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (lend - lenn)) / 2, -5 + 8)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 45 + 5)
            End If
        End If

        g2.Dispose()
        pen1.Dispose()
        fnt2.Dispose()
        fnmoji2.Dispose()
        ' The graded image must be in PictureBox1 before reportmondai runs, because it copies
        ' PictureBox1.Image into the record.
        PictureBox1.Image = me3
        PictureBox1.BringToFront()
        ' Tells Button1_Click that reportmondai has already advanced monsu for this problem.
        kaitohan = True
        Call reportmondai()


    End Sub

    Private Sub TextBox3_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            Call kurikaito()
        End If
        If e.KeyCode = Keys.Divide Then
            gamen = False
            Call bunseikirikae()

        End If
        If e.KeyCode = Keys.Multiply Then
            If uekai = 3 Then TextBox5.Focus()
            If uekai = 2 Then TextBox6.Focus()
        End If
        If e.KeyCode = Keys.Left Then
            If uekai = 3 Then TextBox5.Focus()
            If uekai = 2 Then TextBox6.Focus()
        End If
    End Sub

    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' han is set for each new problem and cleared by the first Enter, Button2 or Button6. A
            ' later Enter only moves focus to Button1, so the problem is not scored twice.
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            Call kurikaito()
        End If
        ' The keypad "/" switches to fraction entry.
        If e.KeyCode = Keys.Divide Then
            gamen = True
            Call bunseikirikae()

        End If
    End Sub
    ''' <summary>
    ''' Keys in either fraction box: Enter grades, "/" goes back to integer entry, "*" and an arrow
    ''' key jump between numerator and denominator, and keypad + and - set the sign.
    ''' </summary>
    Private Sub TextBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            Call kurikaito()
        End If
        If e.KeyCode = Keys.Divide Then
            gamen = True
            Call bunseikirikae()

        End If
        If e.KeyCode = Keys.Multiply Then
            TextBox7.Focus()
        End If

        ' Add alternates between an explicit plus (fukai 3) and no sign (fukai 1) through
        ' kotafugokai; both mean a positive answer, and a shown sign moves the boxes to 550 to
        ' leave room for Label1.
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
        ' Subtract always selects minus and leaves the Add toggle as it was.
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
    ''' Same keys as the denominator box, with Down and "*" moving back to the denominator.
    ''' </summary>
    Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            Call kurikaito()
        End If
        If e.KeyCode = Keys.Divide Then
            gamen = True
            Call bunseikirikae()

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
    ''' Steps the sign none, minus, plus, none and returns focus to the denominator box; fukai,
    ''' kotafugoa, Label1 and the box positions change together, since kurikaito draws from fukai
    ''' and grades with kotafugoa.
    ''' </summary>
    Sub kotafugoatai()
        If gamen = True Then
            fukai = fukai + 1
            If fukai > 3 Then fukai = 1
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
    ''' Toggles the answer mode: 3 becomes 4 and wraps to 2 (fraction), and 2 becomes 3 (integer).
    ''' PictureBox2 is raised first and the controls of the chosen mode on top of it, so only one
    ''' entry area shows; Button4 appears only for fractions.
    ''' </summary>
    Sub bunseikirikae()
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
    ''' The integer box accepts digits, Backspace, "-" and "."; the point lets decimal answers be
    ''' typed.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If Not ((Asc("0") <= Asc(e.KeyChar) AndAlso Asc(e.KeyChar) <= Asc("9")) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "-") AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub

    Private Sub Form11_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Form12.Close()
        Form13.Close()
        Form16.Close()
        Form17.Close()
        Form26.Close()
        Form28.Close()
        Form27.Close()


    End Sub

    ''' <summary>
    ''' Double-clicking the status panel lists the keyboard shortcuts handled by the KeyDown
    ''' handlers.
    ''' </summary>
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
        MessageBox.Show("カーソルがTextBox内にあるとき" & vbLf & vbLf & "　分数と整数の切替えは，「/」でも切替えができます。" & vbLf &
vbLf & "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" & vbLf &
vbLf & "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Enter on Button1 grades only while han is still set.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then Exit Sub
            han = False
            Call kurikaito()
        End If

    End Sub
    ''' <summary>
    ''' Draws a signed fraction coefficient, optionally followed by a letter, into mgbb, pastes mgbb
    ''' into bunvas at (xx, yy), and returns the x offset just past what it drew, relative to xx. fu
    ''' = 0 never draws a sign, fu = 1 draws only a minus, any other value also draws a plus for
    ''' positive values.
    ''' </summary>
    Function bun(xx As Integer, yy As Integer, buna As Integer, bunb As Integer, fu As Integer, moji As String) As Integer
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim fugouhaba, tugix, bunhaba, sabun As Integer
        Dim bunsi As String = Math.Abs(buna).ToString
        Dim bunbo As String = Math.Abs(bunb).ToString
        Dim fugou As Integer
        ' The sign comes from the product of both parts, and only their magnitudes are printed.
        If buna * bunb > 0 Then
            fugou = 1
        Else
            fugou = -1
        End If

        If fu = 0 Then
            fugouhaba = 0
        ElseIf fugou = -1 Then
            gb.DrawString("-", fnt, Brushes.Black, 0 + 0, 23)
            fugouhaba = 35
        Else
            If fu = 1 Then
                fugouhaba = 0
            Else
                gb.DrawString("+", fnt, Brushes.Black, 0 + 0, 23)
                fugouhaba = 35
            End If

        End If
        ' A denominator of 1 or -1 prints as a whole number; a numerator of 1 before a letter is
        ' left out, so 1x shows as x and -1x as -x.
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
            ' The shorter part is centred by half the length difference at 30 pixels per digit: 12
            ' over 5 gives sabun = 15, so the 5 is drawn 15 pixels further right.
            sabun = Math.Abs(bunbo.Length - bunsi.Length) * 30 / 2
            If bunsi.Length <= bunbo.Length Then
                gb.DrawString(bunbo, fnt, Brushes.Black, 0 + 3 + fugouhaba, 45)
                gb.DrawString(bunsi, fnt, Brushes.Black, 0 + 3 + sabun + fugouhaba, 0)
                bunhaba = bunbo.Length * 30 + 13
            Else
                gb.DrawString(bunbo, fnt, Brushes.Black, 0 + 3 + fugouhaba + sabun, 45)
                gb.DrawString(bunsi, fnt, Brushes.Black, 0 + 3 + fugouhaba, 0)
                bunhaba = bunsi.Length * 30 + 13
            End If

            gb.DrawLine(bunpen, 5 + fugouhaba, 50, fugouhaba + bunhaba, 50)
            ' For -3/4: fugouhaba = 35 and bunhaba = 43, so tugix = 74. The "x" then goes at 74.
            tugix = fugouhaba + bunhaba - 4
        End If
        If moji = "0" Then
        Else
            ' The letter is drawn higher, at y 15 instead of 23, in the italic font and widens the
            ' result by 30 per character plus 10.
            gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
            tugix = tugix + moji.Length * 30 + 10
        End If
        ' mgbb is pasted whole, its white top covering bunvas from xx to the right, so bun must be
        ' called before anything is drawn there.
        ggb.DrawImage(mgbb, xx, yy)


        Return tugix
    End Function

    ''' <summary>
    ''' Leaving any entry box restores gamen and Button5's normal colour.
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
