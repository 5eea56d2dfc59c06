''' <summary>
''' Runs a drill of proportion problems in which x must be found. A Button1 click picks one of four
''' problem shapes at random, builds numbers whose answer reduces to kota1/kota3, draws the problem
''' in PictureBox1 and copies it into a slot of the shared record bitmap canvasall shown on Form92.
''' The answer is typed either as a number in TextBox5 (uekai = 3) or as a signed fraction, TextBox7
''' over TextBox6 (uekai = 2). Button2, Enter and Button1's key handler submit through kurikaito,
''' which grades the answer, draws it beside the problem, updates the score labels and calls
''' reportmondai to overwrite the slot and advance monsu. The flags han, kaitohan and kaisetu carry
''' state between these handlers, and once 30 problems are done Button1 opens Form94 instead.
''' </summary>
Public Class Form91
    Public fa1, fa1u, fa1s, fa2, fa2u, fa2s, ba1, ba1u, ba1s, ba2, ba2u, ba2s, da1, da1u, da1s, da2, da2u, da2s As Integer
    ''' <summary>
    ''' syod and syof keep the reduced answer as numerator and denominator for the decimal check in
    ''' kurikaito; monsu is the 1-based number of the current problem, which picks its record slot,
    ''' and monsux and monsuy are that slot's column and row.
    ''' </summary>
    Public syof, syod, monsu, monsux, monsuy As Integer
    ''' <summary>
    ''' uekai is the entry mode: 3 for a whole or decimal number in TextBox5, 2 for a fraction in
    ''' TextBox7 over TextBox6; bunseikirikae toggles between the two.
    ''' </summary>
    Public uekai, uekaib As Integer
    Public yaku As Integer
    Public moncase As Integer
    Public sdis1, sdis2, sdis3, sdis4 As Integer
    Public kotafugo, kotafugo2, fugo, fugof, fugob As String
    Public f1, f2u, f2s As String
    Public b1, b2 As String
    Public fugofa, fugoba As Integer
    ''' <summary>
    ''' kota1 and kota3 are the answer's numerator and denominator in lowest terms; kota4 = 100
    ''' marks a problem whose answer may also be typed as a decimal.
    ''' </summary>
    Public kota1, kota2, kota3, kota4 As Integer
    ''' <summary>
    ''' kotafugoa is the sign multiplier, 1 or -1, applied to the typed numerator when a fraction is
    ''' graded.
    ''' </summary>
    Public kotafu, kotafugoa, kotafugob As Integer
    ''' <summary>
    ''' fukai is the fraction's sign state: 1 for no sign, 2 for minus, 3 for plus; it also chooses
    ''' how kurikaito draws the answer.
    ''' </summary>
    Public fukaib, fukai As Integer
    ''' <summary>
    ''' Record sheet shared by monde and reportmondai, sized from Form92's picture box when this
    ''' form is built; it keeps every problem's thumbnail for the session and is assigned back to
    ''' that box after each draw.
    ''' </summary>
    Public canvasall As New Bitmap(Form92.PictureBox1.Width, Form92.PictureBox1.Height)
    ''' <summary>
    ''' True while the record window should be shown; Button3 toggles it and monde reopens the
    ''' window when it is set.
    ''' </summary>
    Public kirokuhyouji As Boolean
    ''' <summary>
    ''' Scratch canvas for the problem text: Button1's cases and bun draw on it through ggb, and it
    ''' is then copied into the picture shown in PictureBox1.
    ''' </summary>
    Dim bunvas As New Bitmap(400, 250)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    Dim mgaa As New Bitmap(500, 160)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' bun renders one term on mgbb through gb and then copies that bitmap onto bunvas.
    ''' </summary>
    Dim mgbb As New Bitmap(400, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    ''' <summary>
    ''' Shared 40-point fonts; the layout code advances 30 px for each character drawn with them.
    ''' </summary>
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
    Dim fnt2 As New Font("ＭＳ Ｐ明朝", 40)
    Dim bunpen As New Pen(Color.Black, 4)
    ''' <summary>
    ''' kotafugoatai changes the sign only while gamen is True; Button1 and the LostFocus handlers
    ''' set it back to True.
    ''' </summary>
    Private gamen As Boolean
    ''' <summary>
    ''' han is True while an answer may be submitted; every submit path clears it before calling
    ''' kurikaito so a second Enter does not grade twice, and kurikaito sets it again when the entry
    ''' is empty.
    ''' </summary>
    Public han As Boolean
    Public sspeed As Integer
    ''' <summary>
    ''' kaitohan is set once kurikaito has graded the current problem, kaisetu once Button6 opened
    ''' the explanation; Button1 uses the pair to tell a skipped problem from an answered one.
    ''' </summary>
    Public kaitohan As Boolean
    Public kaisetu As Boolean
    ''' <summary>
    ''' Flipped by the '+' key in the fraction boxes so that repeated presses alternate between an
    ''' explicit plus and no sign.
    ''' </summary>
    Public kotafugokai, kotafugokaib As Boolean

    ''' <summary>
    ''' Gives up on the current problem: brings back the next-problem button, blocks submitting and
    ''' opens the explanation window Form93, unless no problem has been drawn yet. Setting kaisetu
    ''' without kaitohan makes the next Button1 click advance monsu itself, because reportmondai
    ''' never ran for this problem.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        han = False
        Call tokikata()
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If
        Form93.Show()
        kaisetu = True
        Form93.Focus()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Call bunseikirikae()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Call kotafugoatai()

    End Sub

    ''' <summary>
    ''' Sets the start state: problem 1, whole-number entry (uekai = 3), no sign, record window on,
    ''' and the fraction boxes at their unsigned position x = 527.
    ''' </summary>
    Private Sub Form91_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        kirokuhyouji = True
        Button3.Text = "記録非表示"
        monsu = 1
        fukai = 1
        fukaib = 1
        uekai = 3
        uekaib = 3
        kotafugoa = 1
        kotafugob = 1
        ' Button4 only applies to fraction entry, so it stays hidden until bunseikirikae switches
        ' to uekai = 2.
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
    ''' Toggles the record window; when it is turned on, the picture is reassigned so Form92 shows
    ''' the latest canvasall.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form92.Hide()
        End If
        If kirokuhyouji = True Then
            Form92.Show()
            Form92.PictureBox1.Image = canvasall
        End If


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        han = False
        Call kurikaito()

    End Sub

    ''' <summary>
    ''' Starts the next problem. The order matters: the end check and the skip bump of monsu come
    ''' first, then the entry state is reset, a shape is generated and drawn, and only then does
    ''' monde record the unanswered problem in slot monsu, which reportmondai later overwrites with
    ''' the graded version.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' After the 30th problem is graded, reportmondai has already made monsu 31; a skipped 30th
        ' leaves monsu at 30, which is why the second test is needed.
        If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
            ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
            ' restart the first problem goes in slot 1.
            kaisetu = False
            Form94.Show()
            Form94.BringToFront()
            Exit Sub
        End If
        ' A skipped problem never reached reportmondai, so its slot is advanced here. Example:
        ' skipping problem 5 leaves monsu = 5; this makes it 6, so the next problem does not
        ' overwrite slot 5.
        If kaitohan = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False
        kaisetu = False
        han = True
        Button2.Show()


        ' Label6 counts the problems shown; kurikaito divides the correct count by it to get the
        ' percentage.
        Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        Button1.Text = "次の問題"
        ' Button1 stays hidden until the problem is graded or skipped.
        Button1.Hide()
        Form93.Close()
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


        ' The problem picture starts as a white strip scaled over the left 420 px of a new bitmap
        ' the size of PictureBox1; kurikaito later fills the area from x = 420 with the result
        ' colour and the typed answer.
        Dim mgbase As New Bitmap(800, 100)
        Dim gbase As Graphics = Graphics.FromImage(mgbase)
        gbase.FillRectangle(Brushes.White, 0, 0, 800, 114)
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

        ' Next(0, 4) returns 0 to 3, one value for each problem shape below.
        moncase = rnd.Next(0, 4)

        ' Only moncases 1 to 3 accept a decimal answer; they set kota4 = 100 again below.
        kota4 = 0
        Select Case moncase
            ' Shape 'x : ba1 = da1 : fa1', so x = da1 * ba1 / fa1. Because fa1 and da1 are reduced
            ' and ba1 is a multiple of fa1, the answer is the whole number da1 * ba1u. Example:
            ' fa1 = 2, da1 = 3, ba1u = 4 gives 'x : 8 = 3 : 2' and x = 12.
            Case 0
                Do
                    fa1 = rnd.Next(1, 10)
                    da1 = rnd.Next(2, 10)
                    yaku = 1
                    ' yaku ends as the largest yy up to 20 that divides both, which is their
                    ' greatest common divisor because both are below 20. Example: 6 and 8 give
                    ' yaku = 2 and become 3 and 4; a pair such as 4 and 4 reduces to 1 : 1 and is
                    ' drawn again.
                    For yy = 1 To 20
                        If fa1 Mod yy = 0 And da1 Mod yy = 0 Then
                            yaku = yy
                        End If
                    Next
                    fa1 = fa1 / yaku
                    da1 = da1 / yaku
                Loop Until fa1 <> da1
                ba1u = rnd.Next(2, 10)
                ba1 = fa1 * ba1u
                kota1 = da1 * ba1u
                kota3 = 1
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                ' Each item is placed after the one before it, at 30 px per digit plus 30 px per
                ' symbol; sdis3 counts only da1's digits, so the extra 30 in the following offsets
                ' covers the '=' drawn in front of it.
                sdis1 = 50
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis1, 15)
                ggb.DrawString("：", fnt2, Brushes.Black, sdis1 + 30, 18)
                ggb.DrawString(ba1.ToString, fntm, Brushes.Black, sdis1 + 60, 23)
                sdis2 = ba1.ToString().Length * 30
                ggb.DrawString("=" + da1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + 60, 23)
                sdis3 = da1.ToString().Length * 30
                ggb.DrawString("：", fnt2, Brushes.Black, sdis1 + sdis2 + sdis3 + 90, 18)
                ggb.DrawString(fa1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + sdis3 + 120, 23)

                m2.DrawImage(bunvas, 0, 5, 400, 250)
            ' Shape 'ba1 : fa1 = x : da1', so x = ba1 * da1 / fa1, reduced below; da1 is a
            ' multiple of 6 from 6 to 60. Example: ba1 = 5, fa1 = 4, da1 = 18 gives 90/4, reduced
            ' to 45/2, which may also be typed as 22.5.
            Case 1
                Do
                    fa1 = rnd.Next(1, 10)
                    ba1 = rnd.Next(2, 15)
                    yaku = 1
                    For yy = 1 To 20
                        If fa1 Mod yy = 0 And ba1 Mod yy = 0 Then
                            yaku = yy
                        End If
                    Next
                    fa1 = fa1 / yaku
                    ba1 = ba1 / yaku
                Loop Until fa1 <> ba1
                da1 = rnd.Next(1, 11) * 6
                kota1 = ba1 * da1
                kota3 = fa1
                yaku = 1
                ' The bound 100 covers every denominator built here (at most 9 in shape 1, 81 in
                ' shape 2 and 18 in shape 3), so yaku is the full greatest common divisor and
                ' kota1/kota3 ends in lowest terms, which the fraction check in kurikaito relies
                ' on.
                For yy = 1 To 100 '因数探し
                    If kota1 Mod yy = 0 And kota3 Mod yy = 0 Then
                        yaku = yy
                    End If
                Next
                kota1 = kota1 / yaku
                kota3 = kota3 / yaku
                syod = kota1
                syof = kota3
                kota4 = 100
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)

                sdis1 = 50
                ggb.DrawString(ba1.ToString, fntm, Brushes.Black, sdis1, 23)
                sdis2 = ba1.ToString().Length * 30
                ggb.DrawString("：", fnt2, Brushes.Black, sdis1 + sdis2, 18)
                ggb.DrawString(fa1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + 30, 23)
                sdis3 = fa1.ToString().Length * 30
                ggb.DrawString("=", fntm, Brushes.Black, sdis1 + sdis2 + sdis3 + 30, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis1 + sdis2 + sdis3 + 60, 15)
                ggb.DrawString("：", fnt2, Brushes.Black, sdis1 + sdis2 + sdis3 + 90, 18)
                ggb.DrawString(da1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + sdis3 + 120, 23)
                m2.DrawImage(bunvas, 0, 5, 400, 250)
            ' Shape 'da1u : da1s = ba1 : fa1 x', so x = ba1 * da1s / (da1u * fa1). Example: 2 and
            ' 18 reduce to 1 : 9; with ba1 = 2 and fa1 = 3 the problem reads '1 : 9 = 2 : 3x' and
            ' gives 18/3, reduced to 6/1.
            Case 2
                Do
                    da1u = rnd.Next(1, 10)
                    da1s = rnd.Next(1, 10) * 6
                    yaku = 1
                    For yy = 1 To 20
                        If da1u Mod yy = 0 And da1s Mod yy = 0 Then
                            yaku = yy
                        End If
                    Next
                    da1u = da1u / yaku
                    da1s = da1s / yaku
                Loop Until da1u <> da1s
                Do
                    ba1 = rnd.Next(1, 10)
                    fa1 = rnd.Next(2, 10)
                    yaku = 1
                    For yy = 1 To 20
                        If ba1 Mod yy = 0 And fa1 Mod yy = 0 Then
                            yaku = yy
                        End If
                    Next
                    ba1 = ba1 / yaku
                    fa1 = fa1 / yaku

                Loop While ba1 = fa1 Or fa1 = 1
                kota1 = da1s * ba1
                kota3 = da1u * fa1
                ' yaku is not reset before this loop, but yy = 1 always divides, so the loop
                ' replaces whatever value was left from before.
                For yy = 1 To 100 '因数探し
                    If kota1 Mod yy = 0 And kota3 Mod yy = 0 Then
                        yaku = yy
                    End If
                Next
                kota1 = kota1 / yaku
                kota3 = kota3 / yaku
                syod = kota1
                syof = kota3
                kota4 = 100
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)

                sdis1 = 50
                ggb.DrawString(da1u.ToString, fntm, Brushes.Black, sdis1, 23)
                sdis2 = da1u.ToString().Length * 30
                ggb.DrawString("：", fnt2, Brushes.Black, sdis1 + sdis2, 18)
                ggb.DrawString(da1s.ToString, fntm, Brushes.Black, sdis1 + sdis2 + 30, 23)
                sdis3 = da1s.ToString().Length * 30
                ggb.DrawString("=" + ba1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + sdis3 + 30, 23)
                sdis4 = ba1.ToString().Length * 30

                ggb.DrawString("：", fnt2, Brushes.Black, sdis1 + sdis2 + sdis3 + sdis4 + 60, 18)
                ggb.DrawString(fa1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + sdis3 + sdis4 + 90, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis1 + sdis2 + sdis3 + sdis4 + 120, 15)
                m2.DrawImage(bunvas, 0, 5, 400, 250)

            ' Shape 'fa1 : ba1 = x : (da1 - x)': ba1 x = fa1 (da1 - x), so x = fa1 * da1 / (fa1 +
            ' ba1). Example: fa1 = 2, ba1 = 3, da1 = 10 gives 20/5, reduced to 4/1, a whole
            ' number.
            Case 3
                Do

                    ba1 = rnd.Next(1, 10)
                    fa1 = rnd.Next(2, 10)
                    yaku = 1
                    For yy = 1 To 20
                        If ba1 Mod yy = 0 And fa1 Mod yy = 0 Then
                            yaku = yy
                        End If
                    Next
                    ba1 = ba1 / yaku
                    fa1 = fa1 / yaku

                Loop Until ba1 <> fa1

                ' One of four ranges is picked with equal chance: da1 is 1 to 9 times 1, 2, 3 or
                ' 6, so it lies between 1 and 54.
                Select Case rnd.Next(0, 4)
                    Case 0
                        da1 = rnd.Next(1, 10)
                    Case 1
                        da1 = rnd.Next(1, 10) * 2
                    Case 2
                        da1 = rnd.Next(1, 10) * 3
                    Case 3
                        da1 = rnd.Next(1, 10) * 6
                End Select

                kota1 = fa1 * da1
                kota3 = fa1 + ba1
                For yy = 1 To 100 '因数探し
                    If kota1 Mod yy = 0 And kota3 Mod yy = 0 Then
                        yaku = yy
                    End If
                Next
                kota1 = kota1 / yaku
                kota3 = kota3 / yaku
                syod = kota1
                syof = kota3
                kota4 = 100
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)

                ' This shape starts further left (30 instead of 50), and sdis4 adds 45 px for the
                ' '(' and '-' drawn around da1's digits.
                sdis1 = 30
                ggb.DrawString(fa1.ToString, fntm, Brushes.Black, sdis1, 23)
                sdis2 = fa1.ToString().Length * 30
                ggb.DrawString("：", fnt2, Brushes.Black, sdis1 + sdis2, 18)
                ggb.DrawString(ba1.ToString, fntm, Brushes.Black, sdis1 + sdis2 + 30, 23)
                sdis3 = ba1.ToString().Length * 30
                ggb.DrawString("=", fntm, Brushes.Black, sdis1 + sdis2 + sdis3 + 30, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis1 + sdis2 + sdis3 + 60, 15)
                ggb.DrawString("：", fnt2, Brushes.Black, sdis1 + sdis2 + sdis3 + 90, 18)

                ggb.DrawString("(" + da1.ToString + "-", fntm, Brushes.Black, sdis1 + sdis2 + sdis3 + 120, 23)
                sdis4 = da1.ToString().Length * 30 + 45
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis1 + sdis2 + sdis3 + sdis4 + 120, 15)
                ggb.DrawString(")", fntm, Brushes.Black, sdis1 + sdis2 + sdis3 + sdis4 + 150, 23)
                m2.DrawImage(bunvas, 0, 5, 400, 250)

        End Select

        ' me2 becomes the shown picture; the scratch bitmaps, fonts and pen are released, while
        ' bunvas and ggb are fields that the next problem reuses.
        PictureBox1.Image = me2
        mgbase.Dispose()
        gbase.Dispose()
        fntm.Dispose()
        fnmojim.Dispose()
        me1.Dispose()
        m2.Dispose()
        pen1.Dispose()

        TextBox1.Text = kota1
        TextBox2.Text = kota3
        TextBox4.Text = fa1u
        ' Entry is reset to whole-number mode with no sign, replacing the uekai = 1 set while the
        ' problem was drawn.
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
        ' monde has to run after PictureBox1.Image holds the new problem, since it copies that
        ' image into slot monsu of the record.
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

    End Sub

    ''' <summary>
    ''' The fraction boxes accept only digits and backspace; the sign comes from Label1 and
    ''' kotafugoa, never from the text.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress

        '押されたキーが 0～9でない場合は、イベントをキャンセルする
        If (e.KeyChar < CChar("0") OrElse CChar("9") < e.KeyChar) _
            AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If

    End Sub

    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress

        '押されたキーが 0～9でない場合は、イベントをキャンセルする
        If (e.KeyChar < CChar("0") OrElse CChar("9") < e.KeyChar) _
            AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If


    End Sub
    Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs)

        '押されたキーが 0～9でない場合は、イベントをキャンセルする
        If (e.KeyChar < CChar("0") OrElse CChar("9") < e.KeyChar) _
            AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If

    End Sub
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs)
        '押されたキーが 0～9でない場合は、イベントをキャンセルする
        If (e.KeyChar < CChar("0") OrElse CChar("9") < e.KeyChar) _
            AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Status tiles in PictureBox3: kaitomae asks for an answer, kaitogosei shows correct,
    ''' kaitogomati shows wrong, and tokikata asks for the next problem. Each builds a new bitmap
    ''' the size of the box and replaces its image.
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
    ''' Copies the current problem picture into its record slot. There are ten slots to a column:
    ''' row monsuy is monsu mod 10 with 0 taken as 10, column monsux is monsu / 10 rounded up, and
    ''' each slot is 200 x 55 px on a 240 x 60 grid. Example: monsu = 23 gives row 3, column 3,
    ''' drawn at (480, 120).
    ''' </summary>
    Sub monde()

        If kirokuhyouji = True Then
            Form92.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)
        Dim me1 As New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' The record box's current image, which after the first call is canvasall itself, is
        ' copied and redrawn stretched over the box before the new slot is added.
        If Form92.PictureBox1.Image IsNot Nothing Then
            Dim me2 As New Bitmap(Form92.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form92.PictureBox1.Width, Form92.PictureBox1.Height)
            me2.Dispose()
        End If

        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form92.PictureBox1.Image = canvasall

    End Sub

    ''' <summary>
    ''' Same slot drawing as monde, but called by kurikaito after the answer has been drawn, so the
    ''' graded picture replaces the unanswered one in slot monsu; only then does monsu move to the
    ''' next slot.
    ''' </summary>
    Sub reportmondai()


        If kirokuhyouji = True Then
            Form92.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)
        Dim me1 As New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        If Form92.PictureBox1.Image IsNot Nothing Then
            Dim me2 As New Bitmap(Form92.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form92.PictureBox1.Width, Form92.PictureBox1.Height)
            me2.Dispose()
        End If


        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form92.PictureBox1.Image = canvasall
        monsu = monsu + 1

    End Sub

    ''' <summary>
    ''' Grades the entry according to uekai, draws the result colour and the typed answer onto a
    ''' copy of the problem picture from x = 420, updates the counters and records the result. An
    ''' empty or non-numeric entry returns early with Button2 shown and han set again, so the
    ''' problem is neither graded nor recorded.
    ''' </summary>
    Sub kurikaito()
        Button2.Hide()
        Button1.Show()
        Dim me3 As New Bitmap(PictureBox1.Image)
        Dim g2 As Graphics = Graphics.FromImage(me3)
        Dim pen1 As New Pen(Color.Black, 5)
        Dim fnt2 As New Font("ＭＳ Ｐゴシック", 40)
        Dim fnmoji2 As New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)

        If uekai = 2 Then
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' The numerator times the sign must equal kota1 and the denominator must equal kota3
            ' exactly, so only the lowest-terms form passes and a denominator of 1 is refused.
            ' Example: for 45/2, entering 90 over 4 is marked wrong. Every generated answer is
            ' positive, so a minus sign always fails.
            If kota1 = TextBox7.Text * kotafugoa And kota3 = TextBox6.Text And TextBox6.Text <> 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                Call kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                If CheckBox1.Checked = True Then
                    Form93.Show()
                    Form93.Focus()
                End If
            End If
        End If

        If uekai = 3 Then
            ' IsNumeric guards the numeric comparisons below, since TextBox5 accepts '-' and '.'
            ' anywhere in the text.
            If TextBox5.Text = "" OrElse Not IsNumeric(TextBox5.Text) Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' The text is compared with the Integer as a number, so '12' and '12.0' both match 12;
            ' this branch accepts only when the answer is whole (kota3 = 1).
            If TextBox5.Text = kota1 And kota3 = 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                If TextBox5.Text = 0 And kota1 = 0 Then
                    g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                    Call kaitogosei()
                    Button1.Focus()
                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                Else
                    ' Decimal form, used only in shapes 1 to 3: the typed value is compared with
                    ' syod / syof as a Double. Example: 45/2 accepts 22.5.
                    If TextBox5.Text = syod / syof And kota4 = 100 Then
                        g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                        Call kaitogosei()
                        Button1.Focus()
                        Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                    Else
                        g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                        Call kaitogomati()
                        Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                        If CheckBox1.Checked = True Then
                            Form93.Show()
                            Form93.Focus()
                        End If
                    End If
                End If
            End If

        End If


        ' Label10 is the percent correct, Label8 * 100 / Label6, shown as a Double; 7 correct out
        ' of 8 shows 87.5.
        Label10.Text = ((Integer.Parse(Label8.Text) * 100) / (Integer.Parse(Label6.Text))).ToString
        g2.DrawString("x", fnmoji2, Brushes.Black, 420 + 20, 19)
        g2.DrawString("=", fnt2, Brushes.Black, 420 + 50, 19 + 9)
        If uekai = 3 Then
            g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 420 + 80, 19 + 9)
        End If

        ' Numerator above, denominator below, and a bar at y = 54 that ends 27 px per digit past x
        ' = 525. The shorter part moves right by half the difference; for '45' over '2' the 2
        ' moves 13.5 px.
        If uekai = 2 And fukai = 1 Then

            Dim fl As Integer = TextBox7.TextLength
            Dim fs As Integer = TextBox6.TextLength
            g2.DrawLine(pen1, 515, 54, 420 + 85 + 20 + 27 * Math.Max(fl, fs), 54)
            If fl > fs Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 10 + 82, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 10 + 82 + (27 * (fl - fs)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 10 + 82 + (27 * (fs - fl)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 10 + 82, 50)
            End If
        End If


        ' With a sign, the sign is drawn at x = 500 and the whole fraction, bar included, moves 30
        ' px right.
        If uekai = 2 And fukai = 2 Then
            Dim fl As Integer = TextBox7.TextLength
            Dim fs As Integer = TextBox6.TextLength
            g2.DrawString("-", fnt2, Brushes.Black, 420 + 80, 19 + 9)
            g2.DrawLine(pen1, 545, 54, 420 + 115 + 20 + 27 * Math.Max(fl, fs), 54)
            If fl > fs Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 10 + 112, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 10 + 112 + (27 * (fl - fs)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 10 + 112 + (27 * (fs - fl)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 10 + 112, 50)
            End If
        End If

        If uekai = 2 And fukai = 3 Then
            Dim fl As Integer = TextBox7.TextLength
            Dim fs As Integer = TextBox6.TextLength
            g2.DrawString("+", fnt2, Brushes.Black, 420 + 80, 19 + 9)
            g2.DrawLine(pen1, 545, 54, 420 + 115 + 20 + 27 * Math.Max(fl, fs), 54)
            If fl > fs Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 10 + 112, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 10 + 112 + (27 * (fl - fs)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 10 + 112 + (27 * (fs - fl)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 10 + 112, 50)
            End If
        End If

        g2.Dispose()
        pen1.Dispose()
        fnt2.Dispose()
        fnmoji2.Dispose()
        PictureBox1.Image = me3
        PictureBox1.BringToFront()
        ' kaitohan marks the problem as answered, so Button1 will not advance monsu a second time;
        ' reportmondai advances it here.
        kaitohan = True
        Call reportmondai()

    End Sub

    Private Sub TextBox3_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Return Then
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
    ''' Enter submits while han allows it and otherwise hands focus to Button1 for the next problem;
    ''' '/' on the keypad switches entry mode.
    ''' </summary>
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Return Then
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

    End Sub

    ''' <summary>
    ''' Keypad keys in the fraction boxes: '*' and the arrows move between numerator and
    ''' denominator, '+' alternates between plus and no sign, and '-' sets minus. Each sign change
    ''' moves both boxes and Label2 to x = 550 to make room for Label1, or back to 527 when there is
    ''' no sign.
    ''' </summary>
    Private Sub TextBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown
        If e.KeyCode = Keys.Return Then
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

        If e.KeyCode = Keys.Up Then
            TextBox7.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same handling as TextBox6, with '*' and Down moving back to the denominator box.
    ''' </summary>
    Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyDown
        If e.KeyCode = Keys.Return Then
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
    ''' Button4's sign cycle: each call moves fukai 1 → 2 → 3 → 1 (none, minus, plus), sets
    ''' kotafugoa to 1, -1 or 1 and the box positions to match, then returns focus to the
    ''' denominator box. It does nothing while gamen is False.
    ''' </summary>
    Sub kotafugoatai()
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
    ''' Toggles uekai between 2 and 3 (3 goes to 4 and wraps to 2), bringing the fraction or the
    ''' number entry controls to the front and focusing the first field; the typed text and the sign
    ''' are left as they are.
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
    ''' Digits, backspace, '-' and '.' are all let through so that negative and decimal answers can
    ''' be typed; where they sit in the text is not checked here.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress

        '押されたキーが 0～9,若しくはバックスペースでない場合、イベントをキャンセル
        If (Not ("0"c <= e.KeyChar AndAlso e.KeyChar <= "9"c) AndAlso Not (e.KeyChar = ControlChars.Back) AndAlso Not (e.KeyChar = "-"c)) AndAlso Not (e.KeyChar = "."c) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Closes the companion forms when this form closes, so none of them stay open after it.
    ''' </summary>
    Private Sub Form91_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Form92.Close()
        Form93.Close()
        Form94.Close()
        Form16.Close()
        Form17.Close()
        Form26.Close()
        Form28.Close()
        Form27.Close()
    End Sub

    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
        MessageBox.Show("カーソルがTextBox内にあるとき" + Chr(10) + Chr(10) + "　分数と整数の切替えは，「/」でも切替えができます。" + Chr(10) + Chr(10) + "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" + Chr(10) + Chr(10) + "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Enter on Button1 grades only while han is True; otherwise this handler does nothing.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Return Then
            If han = False Then Exit Sub
            han = False
            Call kurikaito()
        End If


    End Sub
    ''' <summary>
    ''' Draws one signed term, an integer or a fraction optionally followed by a letter, on mgbb,
    ''' copies it onto bunvas at (xx, yy), and returns the x at which the next item should start. fu
    ''' = 0 hides the sign, fu = 1 shows only a minus, any other value shows a plus as well; moji =
    ''' "0" means no letter.
    ''' </summary>
    Function bun(xx As Integer, yy As Integer, buna As Integer, bunb As Integer, fu As Integer, moji As String) As Integer

        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)


        Dim fugouhaba As Integer
        Dim sabun As Integer
        Dim bunhaba As Integer
        Dim bunsi As String = Math.Abs(buna).ToString
        Dim bunbo As String = Math.Abs(bunb).ToString
        Dim fugou As Integer
        ' The sign comes from the product buna * bunb, so a minus in either part gives a minus;
        ' the digits themselves are drawn from absolute values.
        If buna * bunb > 0 Then
            '分子と分母で符号があっているか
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

        ' A denominator of ±1 is drawn as an integer, and a coefficient of 1 in front of a letter
        ' is left out so that the term shows just the letter.
        If Math.Abs(bunb) = 1 Then
            If bunsi = 1 Then
                If moji = "0" Then
                    gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23)
                    bunhaba = bunsi.Length * 30
                    bun = fugouhaba + bunhaba
                Else
                    bun = fugouhaba
                End If
            Else
                gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23)
                bunhaba = bunsi.Length * 30
                bun = fugouhaba + bunhaba
            End If

        Else
            ' sabun is half the width difference, used to centre the shorter part. Example: "7"
            ' over "12" moves the 7 right by 15 px.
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
            ' Returns the fraction width less 4 px. Example: '+' then 3/4 gives sign width 35 and
            ' bunhaba 43, so 74; with moji 'x' the letter is drawn at 74 and the result becomes
            ' 114.
            bun = fugouhaba + bunhaba - 4
        End If

        If moji = "0" Then
        Else
            gb.DrawString(moji, fnmoji, Brushes.Black, bun, 15)
            bun = bun + moji.Length * 30 + 10
        End If


        ggb.DrawImage(mgbb, xx, yy)

    End Function

    ''' <summary>
    ''' Leaving any entry box lets kotafugoatai act again and resets Button5's colour.
    ''' </summary>
    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox5.LostFocus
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
