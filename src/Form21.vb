' Drills the solving of linear equations of the form a·x + b = c·x + d that have an integer
' answer. Button1 builds and draws a random problem. The answer is typed either as an integer or
' as a signed fraction, and kurikaito marks it, stamps it beside the equation and updates the
' counters. Each problem's image is also copied into a shared record bitmap, canvasall, shown in
' Form22 in up to 30 slots indexed by monsu. The fields uekai (input mode), fukai/kotafugoa
' (fraction sign), han (an answer may be submitted) and kaitohan/kaisetu carry state between the
' button and key handlers, so a problem must be generated before marking reads kota1, kota3, da1,
' fa1 and PictureBox1.Image.
Imports System
Imports System.Drawing.Drawing2D
Public Class Form21
    Public fa1 As Integer
    Public fa1u As Integer
    Public fa1s As Integer
    Public fa2 As Integer
    Public fa2u As Integer
    Public fa2s As Integer
    Public ba1 As Integer
    Public ba1u As Integer
    Public ba1s As Integer
    Public ba2 As Integer
    Public ba2u As Integer
    Public ba2s As Integer
    Public da1 As Integer
    Public da2 As Integer
    Public da2u As Integer
    Public da2s As Integer
    Public monsu As Integer
    Public monsux As Integer
    Public monsuy As Integer
    ''' <summary>
    ''' Input mode: 3 means the integer box TextBox5, and 2 means the fraction boxes, with TextBox7
    ''' as the numerator above TextBox6; bunseikirikae toggles between them.
    ''' </summary>
    Public uekai As Integer
    Public uekaib As Integer
    Public yaku As Integer
    Public moncase As Integer
    Public sdis1 As Integer
    Public sdis2 As Integer
    Public sdis3 As Integer
    Public sdis4 As Integer
    Public kotafugo As String
    Public kotafugo2 As String
    Public fugo As String
    Public fugof As String
    Public fugob As String
    Public f1 As String
    Public f2 As String
    Public f2u As String
    Public f2s As String
    Public b1 As String
    Public b2 As String
    Public d1 As String
    Public fugofa As Integer
    Public fugoba As Integer
    ''' <summary>
    ''' kota1 is the integer solution, chosen before the equation is built; kota3 is the expected
    ''' denominator, set to 1 in Button1_Click.
    ''' </summary>
    Public kota1 As Integer
    Public kota2 As Integer
    Public kota3 As Integer
    Public kota4 As Integer
    Public kotafu As Integer
    Public kotafugoa As Integer
    Public kotafugob As Integer
    Public fukaib As Integer
    ''' <summary>
    ''' Sign of a fraction answer: 1 is none, 2 is minus and 3 is plus; kotafugoa holds the matching
    ''' multiplier ±1 and kotafugo the text shown in Label1.
    ''' </summary>
    Public fukai As Integer
    ''' <summary>
    ''' Record sheet drawn on by monde and reportmondai; it is sized from Form22's picture box when
    ''' this form is created and redrawn in place for every problem, so earlier thumbnails stay on
    ''' it.
    ''' </summary>
    Public canvasall As Bitmap = New Bitmap(Form22.PictureBox1.Width, Form22.PictureBox1.Height)
    ''' <summary>
    ''' While True, monde and reportmondai show Form22 each time they draw a slot.
    ''' </summary>
    Public kirokuhyouji As Boolean
    ''' <summary>
    ''' True from problem display until marking starts; Enter marks only while it is set, and
    ''' kurikaito sets it back to True when the input is rejected.
    ''' </summary>
    Public han As Boolean
    Public sspeed As Integer

    ''' <summary>
    ''' kaitohan is set once the current problem has been marked and kaisetu once its explanation
    ''' was opened; Button1_Click uses the pair to decide whether an unanswered problem still
    ''' consumes a record slot.
    ''' </summary>
    Public kaitohan As Boolean
    Public kaisetu As Boolean
    Public kotafugokai As Boolean
    Public kotafugokaib As Boolean

    ''' <summary>
    ''' Canvas the equation text is drawn on through ggb before being scaled into PictureBox1; bun
    ''' also pastes its terms onto it.
    ''' </summary>
    Dim bunvas As Bitmap = New Bitmap(400, 250)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)

    Dim mgaa As Bitmap = New Bitmap(500, 160)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Scratch bitmap for one term drawn by bun; it is cleared and pasted onto bunvas on every
    ''' call.
    ''' </summary>
    Dim mgbb As Bitmap = New Bitmap(400, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim fnt As Font = New Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As Font = New Font("Times New Roman", 40, (FontStyle.Bold Or FontStyle.Italic))
    Dim bunpen As Pen = New Pen(Color.Black, 4)
    ''' <summary>
    ''' Set True on load and whenever an answer box loses focus; kotafugoatai changes the sign only
    ''' while it is True.
    ''' </summary>
    Dim gamen As Boolean

    ''' <summary>
    ''' Opens the explanation without marking. The answer button is swapped for the next-problem
    ''' button, han is cleared so Enter cannot mark, and kaisetu records that the explanation was
    ''' opened.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        han = False
        Call tokikata()
        ' When PictureBox1 has no image, the explanation window is not opened.
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If
        Call Form23.Show()
        kaisetu = True
        Call Form23.Focus()
    End Sub


    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Call bunseikirikae()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Call kotafugoatai()
    End Sub

    ''' <summary>
    ''' Starts in integer mode (uekai 3) with no fraction sign; the hidden TextBox1, TextBox2 and
    ''' TextBox4 only carry values set in Button1_Click.
    ''' </summary>
    Private Sub Form21_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
        ' 527 is the left edge of the fraction boxes when no sign is shown; 550 leaves room for
        ' Label1's sign.
        TextBox6.Left = 527
        TextBox7.Left = 527
        Label2.Left = 527
        gamen = True
    End Sub

    ''' <summary>
    ''' Toggles record visibility; when it is turned on, the window is reshown with the accumulated
    ''' canvasall.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form22.Hide()
        End If
        If kirokuhyouji = True Then
            Form22.Show()
            Form22.PictureBox1.Image = canvasall
        End If
    End Sub

    ''' <summary>
    ''' Clearing han before marking keeps a following Enter from marking the same problem again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        han = False
        Call kurikaito()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
            ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
            ' restart the first problem goes in slot 1.
            kaisetu = False
            Call Form24.Show()
            Call Form24.BringToFront()
            Exit Sub
        End If
        '未回答で2問追加するのを防ぐ
        If kaitohan = False And kaisetu = True Then
            ' A problem whose explanation was opened without answering already occupies slot
            ' monsu, so the new problem moves to the next slot.
            monsu = monsu + 1
        End If

        kaitohan = False
        kaisetu = False
        han = True
        Button2.Show()
        ' Label6 counts problems shown and is the divisor of the percentage in kurikaito.
        Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        Button1.Text = "次の問題"
        Button1.Hide()
        Call Form23.Close()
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
        ' PictureBox1 gets a white 800×100 base, which is copied and scaled to 420×370 onto a
        ' PictureBox1-sized bitmap; the equation from bunvas is then drawn over it.
        Dim mgbase As Bitmap = New Bitmap(800, 100)
        Dim gbase As Graphics = Graphics.FromImage(mgbase)
        gbase.FillRectangle(Brushes.White, 0, 0, 800, 114)
        Dim fntm As Font = New Font("ＭＳ Ｐゴシック", 40)
        Dim fnmojim As Font = New Font("Times New Roman", 40, FontStyle.Bold)
        Dim sspeed As Integer
        PictureBox1.Image = mgbase

        Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
        Dim me2 As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim m2 As Graphics = Graphics.FromImage(me2)
        m2.InterpolationMode = InterpolationMode.HighQualityBicubic
        m2.DrawImage(me1, 0, 0, 420, 370)

        Dim pen1 As Pen = New Pen(Color.Black, 5)


        Dim rnd As Random = New Random
        ' Each rnd.Next(0, 4) < 2 test is an even choice of sign. fa1 may be 0 but fa2 never is,
        ' so the right side always contains x.
        If rnd.Next(0, 4) < 2 Then
            fa1 = rnd.Next(0, 10)
        Else
            fa1 = rnd.Next(1, 10) * -1
        End If
        If rnd.Next(0, 4) < 2 Then
            fa2 = rnd.Next(1, 10)
        Else
            fa2 = rnd.Next(1, 10) * -1
        End If
        ' Equal coefficients would cancel x, so fa1 is bumped to keep them distinct: both 9 gives
        ' fa1 = 10, and both -3 gives fa1 = -2.
        If fa1 = fa2 Then
            fa1 = fa1 + 1
        End If
        If rnd.Next(0, 4) < 2 Then
            ba1 = rnd.Next(1, 10)
        Else
            ba1 = rnd.Next(1, 10) * -1
        End If
        If rnd.Next(0, 4) < 2 Then
            kota1 = rnd.Next(0, 10)
        Else
            kota1 = rnd.Next(1, 10) * -1
        End If
        ' The constants are derived from kota1 so that it is the exact solution. Case 0 gives
        ' fa1·x = fa2·x + da1 with da1 = (fa1 − fa2)·kota1; case 1 gives fa1·x + ba1 = fa2·x with
        ' ba1 = (fa2 − fa1)·kota1. Example: fa1 = 4, fa2 = 2 and kota1 = 3 in case 1 give ba1 =
        ' −6.
        If rnd.Next(0, 4) < 2 Then
            ba1 = 0
            da1 = fa1 * kota1 + ba1 - fa2 * kota1
            moncase = 0
        Else
            da1 = 0
            ba1 = fa2 * kota1 - fa1 * kota1
            moncase = 1

        End If
        ' yaku ends as the largest x up to 100 that divides all four values; a zero term divides
        ' by anything, and fa2 ≠ 0 bounds yaku by |fa2|. For 4, 2, 0 and −6 it is 2, giving 2x − 3
        ' = x with the same solution 3.
        yaku = 1
        For x As Integer = 1 To 100
            If Math.Abs(fa1) Mod x = 0 And Math.Abs(fa2) Mod x = 0 And Math.Abs(da1) Mod x = 0 And Math.Abs(ba1) Mod x = 0 Then
                yaku = x
            End If
        Next
        ' The divisions are exact, so converting each quotient back to Integer loses nothing.
        fa1 = fa1 / yaku
        fa2 = fa2 / yaku
        da1 = da1 / yaku
        ba1 = ba1 / yaku
        ' Coefficient text drops a 1 (and, for fa1, a 0) and writes −1 as a bare minus, so the
        ' example shows 2x on the left and plain x on the right.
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
        ' b1 takes a leading + only when an x term precedes it; a negative value already carries
        ' its minus from ToString, and zero is omitted.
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
        ' d1 always follows the right-hand x term, so a positive value gets +, and 0 is omitted.
        If da1 > 0 Then
            d1 = "+" + da1.ToString
        Else
            d1 = da1.ToString
        End If
        If da1 = 0 Then
            d1 = ""
        End If

        '2x+3＝8 の文字表示
        sdis4 = 30
        ' Widths are estimated at 30 px per character. For 2x-3=x, the 2 is at 30, the x at 60,
        ' "-3" at 90, "=" at 150 and the right x at 180 because f2 is empty.
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
        ' With no left-hand x term and no constant, the left side is written as 0.
        If fa1 = 0 And ba1 = 0 Then
            ggb.DrawString("0=", fntm, Brushes.Black, sdis4, 23)
            sdis3 = f2.Length * 30
            ggb.DrawString(f2, fntm, Brushes.Black, sdis4 + 60, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, (sdis4 + sdis3) + 60, 15)
            ggb.DrawString(d1, fntm, Brushes.Black, (sdis4 + sdis3) + 90, 23)
        Else
            ' sdis1 is a field, so it is reset to 0 when the x term is absent rather than keeping
            ' a width from an earlier problem.
            If fa1 = 0 Then
                sdis1 = 0
            Else
                sdis1 = f1.Length * 30
                ggb.DrawString(f1, fntm, Brushes.Black, sdis4, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, (sdis4 + sdis1), 15)
            End If
            ggb.DrawString(b1, fntm, Brushes.Black, ((sdis4 + sdis1) + 30), 23)
            sdis2 = b1.Length * 30
            ggb.DrawString("=", fntm, Brushes.Black, ((sdis4 + sdis1) + sdis2) + 30, 23)
            sdis3 = f2.Length * 30
            ggb.DrawString(f2, fntm, Brushes.Black, ((sdis4 + sdis1) + sdis2) + 60, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, (((sdis4 + sdis1) + sdis2) + sdis3) + 60, 15)
            ggb.DrawString(d1, fntm, Brushes.Black, (((sdis4 + sdis1) + sdis2) + sdis3) + 90, 23)
        End If
        m2.DrawImage(bunvas, 0, 5, 400, 250)
        ' Answers are integers, so the expected denominator is 1.
        kota3 = 1

        ' PictureBox1 must point at me2 before mgbase, its previous image, is disposed.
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
        TextBox4.Text = da1 / fa1
        ' Input resets to integer mode with no sign and with the fraction boxes at their unsigned
        ' position.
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
        Call kaitomae()
        ' monde copies PictureBox1.Image into the record slot for monsu, so it must run after
        ' me2 is assigned above. monde does not advance monsu; the slot is drawn over again
        ' when the answer is marked.
        Call monde()
        Me.BringToFront()
        Label18.BringToFront()
        Label19.BringToFront()
        '未回答で2問追加するのを防ぐ
        If kaitohan = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False
        kaisetu = False
    End Sub


    ''' <summary>
    ''' Only digits and Backspace reach the denominator box; other characters, including the + - * /
    ''' shortcuts handled in KeyDown, are swallowed.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
            If e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Same filter for the numerator box; the sign is chosen separately through fukai.
    ''' </summary>
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
            If e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
            If e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
            If e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each status painter builds a fresh PictureBox3-sized bitmap and replaces the panel image.
    ''' kaitomae shows the prompt before answering, kaitogosei the correct mark, kaitogomati the
    ''' wrong mark and tokikata the prompt to move on.
    ''' </summary>
    Public Sub kaitomae()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 20)
        gc.FillRectangle(Brushes.PaleTurquoise, 0, 0, 170, 124)
        gc.DrawString("答えを入れ", fntb, Brushes.SlateGray, 13, 25)
        gc.DrawString("解答クリック", fntb, Brushes.DimGray, 10, 65)
        gc.Dispose()
        fntb.Dispose()


        PictureBox3.Image = mgc
    End Sub
    Public Sub kaitogosei()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 40, FontStyle.Bold)
        gc.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gc.DrawString("正解", fntb, Brushes.Violet, 16, 36)
        gc.Dispose()
        fntb.Dispose()

        PictureBox3.Image = mgc
    End Sub

    Public Sub kaitogomati()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 30)
        gc.FillEllipse(Brushes.Yellow, 0, 0, 170, 124)
        gc.FillRectangle(Brushes.Yellow, 10, 10, 150, 104)
        gc.DrawString("間違い", fntb, Brushes.Gray, 16, 39)
        gc.Dispose()
        fntb.Dispose()

        PictureBox3.Image = mgc
    End Sub
    Public Sub tokikata()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 20)
        gc.FillRectangle(Brushes.Moccasin, 0, 0, 170, 124)
        gc.DrawString("次の問題を", fntb, Brushes.SlateGray, 13, 25)
        gc.DrawString("　クリック", fntb, Brushes.DimGray, 20, 65)
        gc.Dispose()
        fntb.Dispose()

        PictureBox3.Image = mgc
    End Sub
    ''' <summary>
    ''' Copies the current problem image into record slot monsu without advancing it. The column is
    ''' ceil(monsu / 10) and the row is monsu mod 10 with 0 read as 10; monsu 23 goes to column 3,
    ''' row 3, drawn at (480, 120) and scaled to 200×55.
    ''' </summary>
    Public Sub monde()
        If kirokuhyouji = True Then
            Form22.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = CInt(Math.Ceiling(monsu / 10))
        Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = InterpolationMode.HighQualityBicubic
        ' When Form22 already shows an image, a copy of it is redrawn onto canvasall first, since
        ' that image is normally canvasall itself.
        If Form22.PictureBox1.Image Is Nothing Then
        Else
            Dim me2 As Bitmap = New Bitmap(Form22.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form22.PictureBox1.Width, Form22.PictureBox1.Height)
            me2.Dispose()
        End If
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form22.PictureBox1.Image = canvasall
    End Sub
    ''' <summary>
    ''' Same slot drawing as monde, but it runs after marking, so the answered image replaces the
    ''' problem-only thumbnail; it then advances monsu to the next slot.
    ''' </summary>
    Public Sub reportmondai()
        If kirokuhyouji = True Then
            Form22.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = CInt(Math.Ceiling(monsu / 10))
        Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = InterpolationMode.HighQualityBicubic
        If Form22.PictureBox1.Image Is Nothing Then
        Else
            Dim me2 As Bitmap = New Bitmap(Form22.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form22.PictureBox1.Width, Form22.PictureBox1.Height)
            me2.Dispose()
        End If
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form22.PictureBox1.Image = canvasall

        monsu = monsu + 1
    End Sub


    Public Sub kurikaito()
        Button2.Hide()
        Button1.Show()

        ' The result is drawn on me3, a copy of the shown problem, which is swapped into
        ' PictureBox1 at the end.
        Dim me3 As Bitmap = New Bitmap(PictureBox1.Image)
        Dim g2 As Graphics = Graphics.FromImage(me3)
        Dim pen1 As Pen = New Pen(Color.Black, 5)
        Dim fnt2 As Font = New Font("ＭＳ Ｐゴシック", 40)
        Dim fnmoji2 As Font = New Font("Times New Roman", 40, (FontStyle.Bold Or FontStyle.Italic))

        ' Empty input aborts before marking and restores Button2 and han so the answer can be
        ' retried; the counters stay untouched.
        If uekai = 2 Then
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
        End If
        If uekai = 3 Then
            ' TextBox5 accepts '-' and '.', so strings like "-" or "1.2.3" can arrive; IsNumeric
            ' rejects them before CDbl runs.
            If TextBox5.Text = "" OrElse Not IsNumeric(TextBox5.Text) Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
        End If
        '入力の数字によって判定
        If uekai = 2 Then
            ' A fraction is correct when numerator × sign equals kota1, the denominator equals
            ' kota3 and the denominator is not 1.
            If kota1 = CDbl(TextBox7.Text) * kotafugoa And kota3 = CDbl(TextBox6.Text) And CDbl(TextBox6.Text) <> 1 Then
                ' A LightCyan or Yellow fill of the answer strip right of x = 420 marks the answer
                ' correct or wrong.
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                Call kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                ' With CheckBox1 ticked, a wrong answer opens the explanation window at once.
                If CheckBox1.Checked = True Then
                    Call Form23.Show()
                    Call Form23.Focus()
                End If
            End If
        End If
        If uekai = 3 Then
            ' Integer answers are compared as Double, so "3.0" matches 3.
            If CDbl(TextBox5.Text) = kota1 And kota3 = 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                If CDbl(TextBox5.Text) = 0 And kota1 = 0 Then
                    g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                    Call kaitogosei()
                    Button1.Focus()
                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                Else
                    If CDbl(TextBox5.Text) = da1 / fa1 And kota4 = 100 Then
                        g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                        Call kaitogosei()
                        Button1.Focus()
                        Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                    Else
                        g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                        Call kaitogomati()
                        Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                        If CheckBox1.Checked = True Then
                            Call Form23.Show()
                            Call Form23.Focus()
                        End If
                    End If
                End If
            End If
        End If
        ' Percentage correct is Label8 (correct count) × 100 / Label6 (problems shown), computed
        ' as a Double; 2 of 3 shows 66.66… with all its decimals.
        Label10.Text = ((Integer.Parse(Label8.Text) * 100) / Integer.Parse(Label6.Text)).ToString
        g2.DrawString("x", fnmoji2, Brushes.Black, 440, 19)
        g2.DrawString("=", fnt2, Brushes.Black, 470, 28)


        If uekai = 3 Then
            g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 500, 28)
        End If
        ' Fraction layout uses 27 px per digit: the bar spans the longer part and the shorter part
        ' is shifted by half the difference. For 12 over 5, the bar runs from 515 to 579 and the
        ' denominator is drawn at 525.5.
        If uekai = 2 And fukai = 1 Then
            Dim h1 As Integer
            Dim h2 As Integer
            h1 = TextBox7.TextLength
            h2 = TextBox6.TextLength
            g2.DrawLine(pen1, 515, 54, 525 + 27 * Math.Max(h1, h2), 54)
            If h1 > h2 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512 + (27 * (h1 - h2)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512 + (27 * (h2 - h1)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512, 50)
            End If
        End If
        ' With a sign, the sign is drawn at 500 and the fraction moves 30 px right.
        If uekai = 2 And fukai = 2 Then
            Dim h1 As Integer
            Dim h2 As Integer
            h1 = TextBox7.TextLength
            h2 = TextBox6.TextLength
            g2.DrawString("-", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Math.Max(h1, h2), 54)
            If h1 > h2 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (h1 - h2)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (h2 - h1)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
            End If
        End If
        If uekai = 2 And fukai = 3 Then
            Dim h1 As Integer
            Dim h2 As Integer
            h1 = TextBox7.TextLength
            h2 = TextBox6.TextLength
            g2.DrawString("+", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Math.Max(h1, h2), 54)
            If h1 > h2 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (h1 - h2)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (h2 - h1)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
            End If
        End If
        g2.Dispose()
        pen1.Dispose()
        fnt2.Dispose()
        fnmoji2.Dispose()
        PictureBox1.Image = me3
        PictureBox1.BringToFront()
        ' kaitohan tells the next Button1_Click that this problem was answered, so monsu is
        ' advanced only once, by reportmondai.
        kaitohan = True
        Call reportmondai()
    End Sub
    ''' <summary>
    ''' Uses the same key scheme as the answer boxes: Enter marks only while han is set and
    ''' otherwise moves focus to Button1, / switches the mode, and * or Left returns focus to the
    ''' active answer box.
    ''' </summary>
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
    ''' Enter marks once per problem: han is cleared before kurikaito, so a repeated Enter moves
    ''' focus to Button1 instead.
    ''' </summary>
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            Call kurikaito()
        End If
        ' / on the numeric keypad switches between integer and fraction input.
        If e.KeyCode = Keys.Divide Then
            gamen = True
            Call bunseikirikae()
        End If
    End Sub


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
        If e.KeyCode = Keys.Multiply Then '分数の時*で分子分母切替
            TextBox7.Focus()
        End If

        ' Keypad + toggles between no sign and +, tracked by kotafugokai, whereas − always sets
        ' minus.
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
            ' A sign shifts the boxes to 550 to make room for Label1.
            TextBox6.Left = 550
            TextBox7.Left = 550
            Label2.Left = 550
        End If
        ' Up moves to the numerator box above.
        If e.KeyCode = Keys.Up Then
            TextBox7.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors TextBox6_KeyDown for the numerator; * and Down go to the denominator.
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
    ''' Cycles the sign 1 → 2 → 3 → 1 (none, minus, plus) and moves the fraction boxes to suit. It
    ''' acts only while gamen is True, which an answer box's LostFocus sets.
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
    ''' Toggles the input mode: 2 becomes 3, and 3 becomes 4, which wraps to 2. Mode 2 brings the
    ''' fraction controls forward and shows Button4 for the sign, and Button5's caption names the
    ''' mode a click would switch to.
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
    ''' The integer box also accepts '-' and '.', leaving validation to IsNumeric in kurikaito.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
            If e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "."c Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Closing the drill also closes its companion windows, including the record and explanation
    ''' forms.
    ''' </summary>
    Private Sub Form21_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Call Form22.Close()
        Call Form23.Close()
        Call Form16.Close()
        Call Form17.Close()
        Call Form26.Close()
        Call Form28.Close()
        Call Form27.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking the status panel shows help for the keyboard shortcuts handled in the
    ''' KeyDown events.
    ''' </summary>
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick

        MessageBox.Show("カーソルがTextBox内にあるとき" + vbLf + vbLf + "　分数と整数の切替えは，「/」でも切替えができます。" + vbLf + vbLf + "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" + vbLf + vbLf + "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    ''' <summary>
    ''' Enter on Button1 marks only while han is set, that is, after a problem is shown and before
    ''' it is marked.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then Exit Sub
            han = False
            Call kurikaito()
        End If
    End Sub

    ''' <summary>
    ''' Draws one term (an optional sign, an integer or fraction coefficient and an optional letter)
    ''' onto mgbb, pastes it onto bunvas at (xx, yy) and returns the x where the next term should
    ''' start; moji = "0" means no letter.
    ''' </summary>
    Public Function bun(xx As Integer, yy As Integer, buna As Integer, bunb As Integer, fu As Integer, moji As String) As Integer
        'bun(600, 0, 2, 0, 1) : '2/3の読み込みxx=600,yy=0,buna=2,bunb=0,fu=1の時(分子,分母)
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim fugouhaba As Integer
        Dim tugix As Integer
        Dim bunhaba As Integer
        Dim bunsi As String
        Dim bunbo As String
        Dim fugou As Integer
        bunsi = Math.Abs(buna).ToString
        bunbo = Math.Abs(bunb).ToString
        ' The sign comes from buna × bunb; a zero numerator makes the product 0, which takes the
        ' negative branch.
        If buna * bunb > 0 Then
            fugou = 1
        Else
            fugou = -1
        End If
        ' fu = 0 suppresses the sign, fu = 1 draws only a minus, and any other value also draws a
        ' +; a drawn sign takes 35 px.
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

        ' A denominator of ±1 means an integer. A coefficient of 1 before a letter is left out, so
        ' 1x is drawn as x; bunsi, a String, is compared with 1 by conversion.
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
            Dim sabun As Integer
            ' Example for 12/5: sabun = 15, the denominator is shifted 15 px, bunhaba = 2·30 + 13
            ' = 73, and the return value is fugouhaba + 69, plus 40 if a one-letter moji follows.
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
            ' The bar runs at y = 50 from 5 px past the sign to the right edge of the wider part,
            ' between the numerator at y 0 and the denominator at y 45.
            gb.DrawLine(bunpen, 5 + fugouhaba, 50, fugouhaba + bunhaba, 50)
            tugix = fugouhaba + bunhaba - 4
        End If
        If moji = "0" Then
        Else
            gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
            ' Each letter advances 30 px, plus 10 px of spacing after it.
            tugix = tugix + moji.Length * 30 + 10
        End If
        ' The return value is measured from xx, not from bunvas's left edge.
        ggb.DrawImage(mgbb, xx, yy)
        Return tugix
    End Function

    ''' <summary>
    ''' Leaving any answer box lets Button4 change the sign again and resets Button5's colour to
    ''' Aquamarine.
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
