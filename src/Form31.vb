' Runs a drill in solving one-variable linear equations of the form a·x + b = c·x + d.
' Button1_Click builds a random equation whose answer is the integer kota1, draws it into
' PictureBox1, and files a thumbnail of it in the shared record bitmap canvasall, which Form32
' displays. The learner types either an integer in TextBox5 or a signed fraction in TextBox7 over
' TextBox6, switching between the two modes through bunseikirikae. Enter or Button2 then calls
' kurikaito, which grades the entry, draws it beside the equation, updates the counters, and calls
' reportmondai to refile the answered image and advance monsu. The flags han, kaitohan and kaisetu
' carry the problem's state between these handlers.
Imports System.Drawing.Drawing2D

Public Class Form31

    ''' <summary>
    ''' fa1 and ba1 are the x coefficient and constant on the left of the current equation, and fa2
    ''' and da1 those on the right, all stored after reduction by their common divisor.
    ''' </summary>
    Public fa1, fa1u, fa1s, fa2, fa2u, fa2s, ba1, ba1u, ba1s, ba2, ba2u, ba2s, da1, da2, da2u, da2s As Integer
    ''' <summary>
    ''' monsu is the 1-based record slot of the current problem, up to 30. uekai selects the answer
    ''' mode, 3 for integer and 2 for fraction. yaku is the divisor used to reduce the equation.
    ''' sdis1 to sdis4 are pixel offsets used while laying the equation out.
    ''' </summary>
    Public monsu, monsux, monsuy, uekai, uekaib, yaku, moncase, sdis1, sdis2, sdis3, sdis4 As Integer
    ''' <summary>
    ''' f1, f2, b1 and d1 are the display strings of the equation terms; kotafugo is the sign shown
    ''' in Label1 before a fraction answer.
    ''' </summary>
    Public kotafugo, kotafugo2, fugo, fugof, fugob, f1, f2, f2u, f2s, b1, b2, d1 As String
    ''' <summary>
    ''' kota1 is the integer answer and kota3 its denominator; kotafugoa is the fraction sign
    ''' multiplier (1 or -1), and fukai is the sign state: 1 for none, 2 for minus, 3 for plus.
    ''' </summary>
    Public fugofa, fugoba, kota1, kota2, kota3, kota4, kotafu, kotafugoa, kotafugob, fukaib, fukai As Integer
    ''' <summary>
    ''' Sized from Form32's picture box when this form is constructed; monde and reportmondai draw
    ''' the grid of problem thumbnails into it.
    ''' </summary>
    Public canvasall As New Bitmap(Form32.PictureBox1.Width, Form32.PictureBox1.Height)
    ''' <summary>
    ''' han is True while a shown problem waits to be graded, so Enter grades it at most once;
    ''' kirokuhyouji tracks whether the record window is wanted.
    ''' </summary>
    Public kirokuhyouji, han As Boolean
    Public sspeed As Integer
    ''' <summary>
    ''' kaitohan is set once kurikaito has graded the problem, and kaisetu once the explanation was
    ''' opened; Button1_Click reads both to decide whether a skipped problem still needs its slot
    ''' advanced. kotafugokai makes the Add key alternate between a plus sign and no sign.
    ''' </summary>
    Public kaitohan, kaisetu, kotafugokai, kotafugokaib As Boolean
    ''' <summary>
    ''' Scratch canvas for the equation text; Button1_Click copies it onto the problem image once
    ''' the terms are drawn.
    ''' </summary>
    Dim bunvas As New Bitmap(400, 250)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    Dim mgaa As New Bitmap(500, 160)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Scratch bitmap for one term drawn by bun, which copies it onto bunvas afterwards.
    ''' </summary>
    Dim mgbb As New Bitmap(400, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
    Dim bunpen As New Pen(Color.Black, 4)
    ''' <summary>
    ''' gamen gates kotafugoatai, which cycles the fraction sign only while gamen is True.
    ''' </summary>
    Dim gamen As Boolean
    ''' <summary>
    ''' Opens the explanation form and marks the problem as viewed. han is cleared first so that
    ''' Enter no longer grades, and Button2 is swapped for Button1 so the learner can move on. If no
    ''' problem has been drawn yet, nothing else happens.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        han = False
        tokikata()
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If

        Form33.Show()
        kaisetu = True
        Form33.Focus()

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        bunseikirikae()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        kotafugoatai()
    End Sub

    ''' <summary>
    ''' Starts in integer mode (uekai 3) with no fraction sign (fukai 1, multiplier 1) and the
    ''' fraction boxes at their unsigned position of 527; the record window starts out enabled.
    ''' </summary>
    Private Sub Form31_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
    ''' Toggles the record window; when it is turned on, the picture box is reattached to canvasall
    ''' so that it shows every slot drawn so far.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form32.Hide()
        End If
        If kirokuhyouji = True Then
            Form32.Show()
            Form32.PictureBox1.Image = canvasall
        End If
    End Sub

    ''' <summary>
    ''' Clearing han before grading stops a following Enter from grading the same problem again;
    ''' kurikaito sets it back if the input is empty.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        han = False
        kurikaito()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
            ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
            ' restart the first problem goes in slot 1.
            kaisetu = False
            Form34.Show()
            Form34.BringToFront()
            Exit Sub
        End If
        ' A problem whose explanation was viewed without an answer never passes through
        ' reportmondai, so its slot is advanced here before the next problem is filed.
        If kaitohan = False And kaisetu = True Then
            monsu += 1
        End If
        kaitohan = False
        kaisetu = False
        han = True
        Button2.Show()
        ' Label6 counts the problems shown and is the denominator of the percentage in kurikaito.
        Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString

        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        Button1.Text = "次の問題"


        Button1.Hide()
        Form33.Close()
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

        ' The white base is scaled into a picture-box-sized bitmap, me2, onto which the equation
        ' canvas is drawn later.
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
        Dim rnd As New Random

        ' Each value takes its sign with even odds, since rnd.Next(0, 4) < 2 holds for 0 or 1 out
        ' of 0 to 3. fa1 and kota1 may be zero, while fa2 and ba1 never are.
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

        ' The two x coefficients must differ, or x would cancel out; bumping fa1 by one can make
        ' it 10.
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

        ' da1 is chosen so that kota1 solves fa1·x + ba1 = fa2·x + da1. For example, fa1 4, fa2 2,
        ' ba1 6 and kota1 3 give da1 = 12 + 6 − 6 = 12.
        da1 = fa1 * kota1 + ba1 - fa2 * kota1
        yaku = 1
        ' yaku ends as the largest i up to 100 that divides all four terms; a zero term is
        ' divisible by any i. In the example, 4, 2, 12 and 6 share 2, which yields 2x+3 = x+6,
        ' still solved by x = 3.
        For i = 1 To 100
            If fa1 Mod i = 0 And fa2 Mod i = 0 _
                And da1 Mod i = 0 And ba1 Mod i = 0 Then
                yaku = i
            End If
        Next
        ' Each division is exact because yaku divides every term, so converting back to Integer
        ' loses nothing.
        fa1 = fa1 / yaku
        fa2 = fa2 / yaku
        da1 = da1 / yaku
        ba1 = ba1 / yaku

        ' A coefficient of 1 is written as a bare x and -1 as -x; a zero fa1 also gives an empty
        ' string, and its x is skipped later.
        f1 = (fa1).ToString
        If fa1 = 1 Or fa1 = 0 Then
            f1 = ""
        End If
        If fa1 = -1 Then
            f1 = "-"
        End If

        f2 = (fa2).ToString
        If fa2 = 1 Then

            f2 = ""
        End If
        If fa2 = -1 Then
            f2 = "-"
        End If

        ' b1 carries a leading plus only when it follows an x term; when fa1 is zero, b1 starts
        ' the left side.
        If ba1 > 0 Then
            If fa1 = 0 Then
                b1 = (ba1).ToString
            Else
                b1 = "+" + (ba1).ToString
            End If
        Else
            If ba1 = 0 Then
                b1 = ""
            Else
                b1 = (ba1).ToString
            End If

        End If

        ' d1 follows the right-hand x term, so a positive value gets a plus and zero is dropped.
        If da1 > 0 Then
            d1 = "+" + (da1).ToString
        Else
            d1 = (da1).ToString
        End If
        If da1 = 0 Then
            d1 = ""
        End If

        ' The layout assumes every character is 30 pixels wide: sdis1, sdis2 and sdis3 are string
        ' lengths times 30, and each piece starts after the ones before it. For example, fa1 -2
        ' and ba1 5 give f1 "-2" and b1 "+5", so the "=" lands at 30 + 60 + 60 + 30 = 180.
        sdis4 = 30
        ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
        If fa1 = 0 And ba1 = 0 Then
            ggb.DrawString("0=", fntm, Brushes.Black, sdis4, 23)
            sdis3 = f2.Length * 30
            ggb.DrawString(f2, fntm, Brushes.Black, sdis4 + 60, 23)
            ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis3 + 60, 15)

            ggb.DrawString(d1, fntm, Brushes.Black, sdis4 + sdis3 + 90, 23)
            GoTo mondai123454321
        End If


        ' With no x on the left, sdis1 is zero, and the constant starts 30 pixels past sdis4.
        If fa1 = 0 Then
            sdis1 = 0
            GoTo mondai1
        End If
        sdis1 = f1.Length * 30
        ggb.DrawString(f1, fntm, Brushes.Black, sdis4, 23)
        ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1, 15)
mondai1:
        ggb.DrawString(b1, fntm, Brushes.Black, sdis4 + sdis1 + 30, 23)
        sdis2 = b1.Length * 30
        ggb.DrawString("=", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 30, 23)

        sdis3 = f2.Length * 30
        ggb.DrawString(f2, fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 60, 23)
        ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 60, 15)

        ggb.DrawString(d1, fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 90, 23)

mondai123454321:
        ' The equation canvas is drawn at its own size into the top of the problem image.
        m2.DrawImage(bunvas, 0, 5, 400, 250)
        ' Every generated answer is an integer, so its denominator kota3 is 1.
        kota3 = 1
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
        ' Resets the answer entry to integer mode with no fraction sign, matching Form31_Load.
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

        ' monde files the unanswered problem image in slot monsu of the record; reportmondai later
        ' overwrites the same slot with the graded image.
        kaitomae()

        monde()
        Me.BringToFront()
        Label18.BringToFront()
        Label19.BringToFront()

        If kaitohan = False And kaisetu = True Then
            monsu += 1
        End If
        kaitohan = False
        kaisetu = False
    End Sub
    ''' <summary>
    ''' The fraction boxes accept only digits and backspace, because the sign comes from fukai
    ''' rather than from the text.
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
    ''' Fills PictureBox3 with the prompt to enter an answer and click; kaitogosei, kaitogomati and
    ''' tokikata replace the same picture with the correct, wrong and next-problem states.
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
    ''' Draws the correct-answer badge, used by every correct branch of kurikaito.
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
    ''' Draws the wrong-answer badge, used by the failing branches of kurikaito.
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
    ''' Draws the prompt to go on to the next problem; Button6 shows it when the explanation is
    ''' opened.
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
    ''' Slots run down columns of ten: monsuy is the row (1 to 10) and monsux the column. For
    ''' example, monsu 13 gives row 3 and column 2, so the thumbnail goes at (240, 120), scaled to
    ''' 200 by 55.
    ''' </summary>
    Public Sub monde()
        If kirokuhyouji = True Then
            Form32.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)
        Dim me1 As New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' The image Form32 currently shows is redrawn over canvasall, stretched to the picture box
        ' size, before the new thumbnail is added.
        If Form32.PictureBox1.Image IsNot Nothing Then
            Dim me2 As New Bitmap(Form32.PictureBox1.Image)

            gm.DrawImage(me2, 0, 0, Form32.PictureBox1.Width, Form32.PictureBox1.Height)
            me2.Dispose()
        End If
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()

        Form32.PictureBox1.Image = canvasall

    End Sub

    ''' <summary>
    ''' Files the graded image in the same slot monde used, then advances monsu so the next problem
    ''' gets the next slot; kurikaito calls it as its last step.
    ''' </summary>
    Public Sub reportmondai()
        If kirokuhyouji = True Then
            Form32.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)
        Dim me1 As New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        If Form32.PictureBox1.Image IsNot Nothing Then
            Dim me2 As New Bitmap(Form32.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form32.PictureBox1.Width, Form32.PictureBox1.Height)
            me2.Dispose()

        End If
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form32.PictureBox1.Image = canvasall

        monsu = monsu + 1
    End Sub

    ''' <summary>
    ''' Grades the entry for the current mode (uekai 2 for fraction, 3 for integer), colours the
    ''' answer area, updates the counters, and draws the learner's answer beside the equation. Empty
    ''' or non-numeric input brings back Button2 and han and returns without grading, drawing or
    ''' filing.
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
            If TextBox6.Text = "" Or TextBox7.Text = "" Then

                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' The numerator times the sign multiplier must equal kota1, and the denominator must
            ' equal kota3; the comparison converts the text to numbers.
            If kota1 = TextBox7.Text * kotafugoa And kota3 = TextBox6.Text And TextBox6.Text <> 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString

                ' When CheckBox1 is checked, the explanation form opens automatically after a
                ' wrong answer.
                If CheckBox1.Checked = True Then
                    Form33.Show()
                    Form33.Focus()
                End If

            End If
        End If

        If uekai = 3 Then
            If TextBox5.Text = "" OrElse Not IsNumeric(TextBox5.Text) Then

                Button1.Hide()
                Button2.Show()

                han = True
                Exit Sub
            End If

            ' The text is compared with kota1 as a number, so an entry such as 03 matches 3.
            If TextBox5.Text = kota1 And kota3 = 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                If TextBox5.Text = 0 And kota1 = 0 Then
                    g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                    kaitogosei()
                    Button1.Focus()
                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                ElseIf TextBox5.Text = da1 / fa1 And kota4 = 100 Then
                    g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                    kaitogosei()
                    Button1.Focus()
                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                Else
                    g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                    kaitogomati()
                    Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                    If CheckBox1.Checked = True Then
                        Form33.Show()
                        Form33.Focus()

                    End If
                End If

            End If
        End If

        ' The percentage is correct answers times 100 over problems shown, computed as a Double,
        ' so 2 of 3 shows as 66.666…
        Label10.Text = ((Integer.Parse(Label8.Text) * 100) / (Integer.Parse(Label6.Text))).ToString

        ' The answer is drawn from x = 420, to the right of the equation, over the coloured panel
        ' filled above.
        g2.DrawString("x", fnmoji2, Brushes.Black, 420 + 20, 19)

        g2.DrawString("=", fnt2, Brushes.Black, 420 + 50, 28)
        If uekai = 3 Then
            g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 420 + 80, 28)
        End If
        ' For an unsigned fraction, the bar spans the longer of numerator and denominator at 27
        ' pixels per digit, and the shorter one is shifted right by half the difference. For
        ' example, 12 over 5 gives a bar from 515 to 579, with the 5 drawn 13.5 pixels right of
        ' the 12.
        If uekai = 2 And fukai = 1 Then
            Dim f2u As Integer = TextBox7.TextLength
            Dim f2s As Integer = TextBox6.TextLength
            g2.DrawLine(pen1, 95 + 420, 54, 105 + 27 * Math.Max(f2u, f2s) + 420, 54)

            If f2u > f2s Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 92 + 420, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 92 + 420 + (27 * (f2u - f2s)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 92 + 420 + (27 * (f2s - f2u)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 92 + 420, 50)
            End If
        End If
        ' A signed fraction draws its sign at 500 and shifts the same fraction layout 30 pixels
        ' right; fukai 2 draws a minus and fukai 3 a plus.
        If uekai = 2 And fukai = 2 Then
            Dim bf2u As Integer = TextBox7.TextLength
            Dim bf2s As Integer = TextBox6.TextLength
            g2.DrawString("-", fnt2, Brushes.Black, 420 + 80, 28)
            g2.DrawLine(pen1, 420 + 125, 54, 420 + 135 + 27 * Math.Max(bf2u, bf2s), 54)
            If bf2u > bf2s Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 122, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 122 + (27 * (bf2u - bf2s)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 122 + (27 * (bf2s - bf2u)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 122, 50)
            End If
        End If

        If uekai = 2 And fukai = 3 Then
            Dim c2u As Integer = TextBox7.TextLength
            Dim c2s As Integer = TextBox6.TextLength
            g2.DrawString("+", fnt2, Brushes.Black, 420 + 80, 28)
            g2.DrawLine(pen1, 420 + 125, 54, 420 + 135 + 27 * Math.Max(c2u, c2s), 54)
            If c2u > c2s Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 122, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 122 + (27 * (c2u - c2s)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 420 + 122 + (27 * (c2s - c2u)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 420 + 122, 50)
            End If
        End If
        g2.Dispose()
        pen1.Dispose()
        fnt2.Dispose()
        fnmoji2.Dispose()
        PictureBox1.Image = me3
        PictureBox1.BringToFront()
        ' Marking the problem as graded stops Button1_Click from advancing monsu again, since
        ' reportmondai has already done so.
        kaitohan = True
        reportmondai()
    End Sub
    ''' <summary>
    ''' Uses the same key map as TextBox5_KeyDown, except that Divide clears gamen, and Multiply or
    ''' Left moves focus to the box for the current mode.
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
    ''' Enter grades once while han is set and otherwise moves focus to Button1 for the next
    ''' problem; Divide switches to fraction entry.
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
    ''' Key map for the denominator box: Enter grades, Divide switches mode, Multiply or Up moves to
    ''' the numerator, Add alternates between a plus sign and no sign, and Subtract sets a minus.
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

        ' A sign key also forces uekai to 2 so that the fraction is graded. Showing a sign moves
        ' both boxes and Label2 to 550 to make room for Label1; removing it moves them back to
        ' 527.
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
    ''' Mirrors TextBox6_KeyDown for the numerator box, with Multiply or Down moving to the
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
    ''' While gamen is True, each call cycles the fraction sign from none to minus to plus and back
    ''' (fukai 3 wraps to 1), keeping kotafugoa, Label1 and the box positions in step.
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
    ''' Switches between fraction (2) and integer (3) entry: from 3 it wraps to 2, and from 2 it
    ''' steps to 3. Only fraction mode shows the sign button Button4.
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
    ''' Integer entry accepts digits, backspace and minus. ChrW(Keys.Delete) is character 46, the
    ''' period, so a dot also passes; IsNumeric in kurikaito rejects any entry that is still not a
    ''' number.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> ChrW(Keys.Delete) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Closes the listed forms' default instances together with this one.
    ''' </summary>
    Private Sub Form31_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Form32.Close()
        Form33.Close()
        Form16.Close()
        Form17.Close()
        Form26.Close()
        Form28.Close()
        Form27.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking the status picture lists the keyboard shortcuts handled by the KeyDown
    ''' handlers.
    ''' </summary>
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
        MessageBox.Show("カーソルがTextBox内にあるとき" + vbLf + vbLf + "　分数と整数の切替えは，「/」でも切替えができます。" + vbLf + vbLf _
                        + "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" + vbLf + vbLf _
                        + "　分数の符号の切替えは，「+-」でもできます。",
                       "入力説明", MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Enter on Button1 grades a pending answer, and only while han is set.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Enter Then

            If han = False Then Exit Sub
            han = False
            kurikaito()

        End If
    End Sub

    ''' <summary>
    ''' Draws one term into mgbb: an optional sign, then buna over bunb as an integer or a stacked
    ''' fraction, then an optional letter moji; it then copies mgbb onto bunvas at (xx, yy). It
    ''' returns the x position just past what it drew, measured from the start of the term. fu 0
    ''' suppresses the sign, fu 1 shows only a minus, and other values show plus or minus; a moji of
    ''' "0" means no letter.
    ''' </summary>
    Public Function bun(xx As Integer, yy As Integer, buna As Integer, bunb As Integer, fu As Integer, moji As String) As Integer
        Dim fugouhaba, bunhaba, sabun, tugix, bunbu, fugou As Integer
        Dim bunsi, bunbo, bunnasa As String
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        bunsi = Math.Abs(buna).ToString
        bunbo = Math.Abs(bunb).ToString

        ' The sign comes from the product of numerator and denominator, so a zero numerator takes
        ' the minus branch.
        If buna * bunb > 0 Then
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

        ' A whole number followed by a letter drops a coefficient of 1, so 1x prints as x.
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

            ' The shorter of numerator and denominator is centred by half the width difference, at
            ' 30 pixels per digit. For example, -3 over 4 with fu 2 and moji x draws the minus, a
            ' bar from 40 to 78 and the x at 74, and returns 114.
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
        If moji = "0" Then
            GoTo bun1
        End If
        gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
        tugix = tugix + moji.Length * 30 + 10

bun1:
        ggb.DrawImage(mgbb, xx, yy)

        Return tugix
    End Function

    ''' <summary>
    ''' Leaving any answer box lets the sign button cycle again and restores Button5's colour.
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
