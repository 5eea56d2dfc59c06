' Runs a drill of linear equations in one unknown. Each new problem picks random coefficients for
' a·x + b = c·x + d, reduces them, and stores the solution as numerator kota1 over a positive
' denominator kota3, then draws the equation into PictureBox1. The learner enters either an
' integer or decimal in TextBox5, or a signed fraction in TextBox6/TextBox7, switching with
' Button5 or the numeric-pad keys; kurikaito marks the answer, updates the tallies and draws the
' answer beside the equation. monde copies the fresh problem into a 3-column, 10-row grid on the
' shared bitmap canvasall shown by Form42, and reportmondai overwrites that cell with the marked
' version and advances monsu. The flags han, kaitohan and kaisetu carry state between handlers:
' han must be True for marking to run, and kaitohan and kaisetu decide whether monsu advances
' before the next problem.
Imports System.Math
Imports System.Drawing.Imaging
Public Class Form41
    ''' <summary>
    ''' Coefficient of x on the left side, drawn from 0..9 or -1..-9 and then divided by the common
    ''' divisor; it may be 0.
    ''' </summary>
    Public fa1 As Integer
    Public fa1u As Integer
    Public fa1s As Integer
    ''' <summary>
    ''' Coefficient of x on the right side; it is never 0, so the right side always shows an x term.
    ''' </summary>
    Public fa2 As Integer
    Public fa2u As Integer
    Public fa2s As Integer
    ''' <summary>
    ''' Constant on the left side, drawn from ±1..9, so it is never 0 before reduction.
    ''' </summary>
    Public ba1 As Integer
    Public ba1u As Integer
    Public ba1s As Integer
    Public ba2 As Integer
    Public ba2u As Integer
    Public ba2s As Integer
    ''' <summary>
    ''' Constant on the right side; it may be 0, and then no constant is drawn.
    ''' </summary>
    Public da1 As Integer
    Public da2 As Integer
    Public da2u As Integer
    Public da2s As Integer
    ''' <summary>
    ''' Copies of the reduced denominator (syof) and numerator (syod); their quotient is the decimal
    ''' value accepted in integer mode.
    ''' </summary>
    Public syof As Integer
    Public syod As Integer
    ''' <summary>
    ''' 1-based record slot of the current problem. It reaches 31 after the 30th problem is marked,
    ''' and Button1 uses that value to stop.
    ''' </summary>
    Public monsu As Integer
    Public monsux As Integer
    Public monsuy As Integer
    ''' <summary>
    ''' Answer entry mode: 3 means the integer/decimal box TextBox5, 2 means the fraction boxes
    ''' TextBox6/TextBox7. It is 1 only while Button1 builds a problem.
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
    ''' kota1 is the reduced numerator of the solution and kota3 its denominator, kept positive.
    ''' kota4 is set to 100 for each problem and is required by the decimal check in kurikaito.
    ''' </summary>
    Public kota1, kota2, kota3, kota4 As Integer
    Public kotafu As Integer
    Public kotafugoa As Integer
    Public kotafugob As Integer
    ''' <summary>
    ''' Sign chosen for a fraction answer: 1 means none, 2 means minus and 3 means plus. kotafugoa
    ''' is the matching multiplier (-1 only for minus), applied to the typed numerator.
    ''' </summary>
    Public fukaib As Integer
    Public fukai As Integer
    ''' <summary>
    ''' Record grid for all problems. It is sized from Form42's picture box, so Form42's default
    ''' instance is created along with this form.
    ''' </summary>
    Public canvasall As Bitmap = New Bitmap(Form42.PictureBox1.Width, Form42.PictureBox1.Height)
    Public kirokuhyouji As Boolean
    ''' <summary>
    ''' True while a generated problem is waiting to be marked. Each marking path clears it before
    ''' calling kurikaito, and kurikaito sets it again when the input is empty.
    ''' </summary>
    Public han As Boolean
    Public sspeed As Integer
    ''' <summary>
    ''' kaitohan records that the current problem was marked; kaisetu records that it was ended
    ''' through Button6 without marking.
    ''' </summary>
    Public kaitohan As Boolean
    Public kaisetu As Boolean
    ''' <summary>
    ''' Toggle used by the numeric-pad + key. Successive presses alternate between no sign and "+",
    ''' starting with no sign.
    ''' </summary>
    Public kotafugokai As Boolean
    Public kotafugokaib As Boolean
    ''' <summary>
    ''' Canvas for the equation text, copied into PictureBox1's image at (0, 5).
    ''' </summary>
    Dim bunvas As Bitmap = New Bitmap(400, 250)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    Dim mgaa As Bitmap = New Bitmap(500, 160)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Scratch canvas filled by bun before it is copied onto bunvas.
    ''' </summary>
    Dim mgbb As Bitmap = New Bitmap(400, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim fnt As Font = New Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As Font = New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
    Dim bunpen As Pen = New Pen(Color.Black, 4)
    ''' <summary>
    ''' Gates Button4. kotafugoatai cycles the sign only while this is True.
    ''' </summary>
    Dim gamen As Boolean
    ''' <summary>
    ''' Ends the current problem without marking it: han is cleared so Enter can no longer mark it,
    ''' and the panel changes to the next-problem prompt. kaisetu is set only if a problem image
    ''' exists, so that Button1 later keeps that problem's record slot.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        han = False
        tokikata()
        If PictureBox1.Image Is Nothing Then
        Else
            Form43.Show()
            kaisetu = True
            Form43.Focus()
        End If

    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        bunseikirikae()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        kotafugoatai()
    End Sub
    ''' <summary>
    ''' Starting state: slot 1, integer entry mode, no fraction sign, and the fraction boxes at the
    ''' unsigned position 527.
    ''' </summary>
    Private Sub Form41_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
    ''' Toggles whether the record window is shown. When it is shown again, canvasall is reattached
    ''' so it shows every slot drawn so far.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form42.Hide()
        End If
        If kirokuhyouji = True Then
            Form42.Show()
            Form42.PictureBox1.Image = canvasall
        End If
    End Sub
    ''' <summary>
    ''' Marks the typed answer. han is cleared first, as the Enter handlers do.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        han = False
        kurikaito()
    End Sub
    ''' <summary>
    ''' Builds and shows a new problem, or shows Form44 once every slot is used. Worked case: after
    ''' the 30th problem is marked, reportmondai has left monsu at 31, so the first test is true.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
            ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
            ' restart the first problem goes in slot 1.
            kaisetu = False
            Form44.Show()
            Form44.BringToFront()
        Else
            ' A problem ended through Button6 has already drawn its cell through monde, so the
            ' slot advances here; a marked problem advanced it in reportmondai.
            If kaitohan = False And kaisetu = True Then
                monsu += 1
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
            Form43.Close()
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
            Dim mgbase As Bitmap = New Bitmap(800, 100)
            Dim gbase As Graphics = Graphics.FromImage(mgbase)
            gbase.FillRectangle(Brushes.White, 0, 0, 800, 114)
            Dim fntm As Font = New Font("ＭＳ Ｐゴシック", 40)
            Dim fnmojim As Font = New Font("Times New Roman", 40, FontStyle.Bold)
            PictureBox1.Image = mgbase
            Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
            Dim me2 As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
            Dim m2 As Graphics = Graphics.FromImage(me2)
            ' The blank 800x100 base is stretched onto a picture-box-sized bitmap, and the
            ' equation canvas is drawn over it later.
            m2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            m2.DrawImage(me1, 0, 0, 420, 370)
            Dim pen1 As Pen = New Pen(Color.Black, 5)
            Dim rnd As New Random
            ' Each sign has a 2-in-4 chance of being positive. The positive range for fa1 and da1
            ' starts at 0, so only those two can be zero.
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
            ' Makes the x coefficients differ, so fa1 - fa2 below is never 0. Example: both -3
            ' gives fa1 = -2.
            If fa1 = fa2 Then
                fa1 += 1
            End If
            If rnd.Next(0, 4) < 2 Then
                ba1 = rnd.Next(1, 10)
            Else
                ba1 = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
                da1 = rnd.Next(0, 10)
            Else
                da1 = rnd.Next(1, 10) * -1
            End If
            ' Finds the largest i up to 100 that divides all four values. Because fa2 is nonzero
            ' and at most 9 in size, that is their greatest common divisor. Example: 4, 2, 6, -2
            ' gives yaku = 2, so the values become 2, 1, 3, -1.
            yaku = 1
            For i As Integer = 1 To 100
                If fa1 Mod i = 0 And fa2 Mod i = 0 And da1 Mod i = 0 And ba1 Mod i = 0 Then
                    yaku = i
                End If
            Next
            ' Each division is exact because yaku divides every value, so assigning to Integer
            ' loses nothing.
            fa1 = fa1 / yaku
            fa2 = fa2 / yaku
            da1 = da1 / yaku
            ba1 = ba1 / yaku
            ' Moving terms across gives (fa1 - fa2)·x = da1 - ba1. The example above gives kota1 =
            ' -1 - 3 = -4 and kota3 = 2 - 1 = 1, so x = -4.
            kota1 = da1 - ba1
            kota3 = fa1 - fa2
            yaku = 1
            ' Reduces the fraction. When kota1 is 0, every divisor of kota3 qualifies, so the
            ' result is 0/1.
            For i As Integer = 1 To 100
                If kota1 Mod i = 0 And kota3 Mod i = 0 Then
                    yaku = i
                End If
            Next
            kota1 = kota1 / yaku
            kota3 = kota3 / yaku
            ' Moves the sign to the numerator. Example: 4/-2 reduces to 2/-1 and becomes -2/1.
            If kota3 < 0 Then
                kota3 = kota3 * -1
                kota1 = kota1 * -1
            End If
            syof = kota3
            syod = kota1
            kota4 = 100
            ' Coefficient text: 1 is left out before x, -1 becomes just "-", and 0 yields no text
            ' (that case skips the x term entirely).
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
            ' With no left x term the constant begins the left side, so a positive value gets no
            ' "+".
            If ba1 > 0 Then
                If fa1 = 0 Then
                    b1 = ba1.ToString
                Else
                    b1 = "+" + ba1.ToString
                End If

            ElseIf ba1 = 0 Then
                b1 = ""
            Else
                b1 = ba1.ToString
            End If
            If da1 > 0 Then
                d1 = "+" + da1.ToString
            Else
                d1 = da1.ToString
            End If
            If da1 = 0 Then
                d1 = ""
            End If
            ' Layout assumes about 30 px per character; sdis1 to sdis3 are the widths of the left
            ' coefficient, the left constant and the right coefficient, and sdis4 is the left
            ' margin.
            sdis4 = 30
            ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
            ' With no left x term and no left constant, the left side is drawn as the single digit
            ' 0.
            If fa1 = 0 And ba1 = 0 Then
                ggb.DrawString("0=", fntm, Brushes.Black, sdis4, 23)
                sdis3 = f2.Length * 30
                ggb.DrawString(f2, fntm, Brushes.Black, sdis4 + 60, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis3 + 60, 15)
                ggb.DrawString(d1, fntm, Brushes.Black, sdis4 + sdis3 + 90, 23)
            Else
                If fa1 = 0 Then
                    sdis1 = 0
                Else
                    sdis1 = f1.Length * 30
                    ggb.DrawString(f1, fntm, Brushes.Black, sdis4, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1, 15)
                End If
                ggb.DrawString(b1, fntm, Brushes.Black, sdis4 + sdis1 + 30, 23)
                sdis2 = b1.Length * 30
                ggb.DrawString("=", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 30, 23)
                sdis3 = f2.Length * 30
                ggb.DrawString(f2, fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 60, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 60, 15)
                ggb.DrawString(d1, fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 90, 23)
            End If
            m2.DrawImage(bunvas, 0, 5, 400, 250)
            PictureBox1.Image = me2
            mgbase.Dispose()
            gbase.Dispose()
            fntm.Dispose()
            fnmojim.Dispose()
            me1.Dispose()
            m2.Dispose()
            pen1.Dispose()
            ' Hidden boxes receive the numerator, denominator and decimal value of the solution.
            TextBox1.Text = kota1
            TextBox2.Text = kota3
            TextBox4.Text = syod / syof
            ' Every new problem starts in integer mode with no fraction sign, even if the last one
            ' was answered as a fraction.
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
            ' monde records the unmarked problem in slot monsu; marking later overwrites the same
            ' cell.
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
        End If
    End Sub
    ''' <summary>
    ''' Only digits and Backspace are accepted; the fraction's sign comes from fukai, not from the
    ''' text.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        If (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        If (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Draws the prompt panel shown while an answer is awaited.
    ''' </summary>
    Sub kaitomae()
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
    ''' <summary>
    ''' Draws the "correct" panel.
    ''' </summary>
    Sub kaitogosei()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 40, FontStyle.Bold)
        gc.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gc.DrawString("正解", fntb, Brushes.Violet, 16, 36)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub
    ''' <summary>
    ''' Draws the "wrong" panel.
    ''' </summary>
    Sub kaitogomati()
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
    ''' <summary>
    ''' Draws the panel asking for a click on the next problem.
    ''' </summary>
    Sub tokikata()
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
    ''' Copies PictureBox1's current image into the record cell for monsu without advancing monsu.
    ''' </summary>
    Sub monde()
        If kirokuhyouji = True Then
            Form42.Show()
        End If
        ' Slots fill columns top to bottom. Example: monsu = 13 gives row 3 and column 2, so the
        ' cell is at (240, 120) with size 200x55.
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Ceiling(monsu / 10)
        Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' Redraws the record window's current image over the whole canvas before adding the new
        ' cell.
        If Form42.PictureBox1.Image Is Nothing Then
        Else
            Dim me2 As Bitmap = New Bitmap(Form42.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form42.PictureBox1.Width, Form42.PictureBox1.Height)
            me2.Dispose()
        End If
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form42.PictureBox1.Image = canvasall
    End Sub
    ''' <summary>
    ''' Same copy as monde, but it then advances monsu, so the next problem takes the next cell.
    ''' </summary>
    Sub reportmondai()
        If kirokuhyouji = True Then
            Form42.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Ceiling(monsu / 10)
        Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        If Form42.PictureBox1.Image Is Nothing Then
        Else
            Dim me2 As Bitmap = New Bitmap(Form42.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form42.PictureBox1.Width, Form42.PictureBox1.Height)
            me2.Dispose()
        End If
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form42.PictureBox1.Image = canvasall
        monsu += 1
    End Sub
    ''' <summary>
    ''' Marks the answer against kota1/kota3. It then updates the correct (Label8) and wrong
    ''' (Label13) counts and draws "x =" and the answer on a copy of the problem image. Empty input
    ''' restores the answer button and han and returns without marking.
    ''' </summary>
    Sub kurikaito()
        Button2.Hide()
        Button1.Show()
        ' Works on a copy so that the problem image stays unchanged until the copy replaces it at
        ' the end.
        Dim me3 As Bitmap = New Bitmap(PictureBox1.Image)
        Dim g2 As Graphics = Graphics.FromImage(me3)
        Dim pen1 As Pen = New Pen(Color.Black, 5)
        Dim fnt2 As Font = New Font("ＭＳ Ｐゴシック", 40)
        Dim fnmoji2 As Font = New Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
        If uekai = 2 Then
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' TextBox7 is the numerator and TextBox6 the denominator. The match must be exact and
            ' reduced, and a denominator of 1 counts as wrong. Example: for x = -3/5, the input 3
            ' over 5 with the minus sign passes, while 6 over 10 fails.
            If kota1 = TextBox7.Text * kotafugoa And kota3 = TextBox6.Text And (Not TextBox6.Text = 1) Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                If CheckBox1.Checked = True Then
                    Form43.Show()
                    Form43.Focus()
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

            ' An integer is correct only when the solution's denominator is 1.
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
                ElseIf TextBox5.Text = syod / syof And kota4 = 100 Then
                    g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                    kaitogosei()
                    Button1.Focus()
                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                Else
                    g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                    kaitogomati()
                    Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                    If CheckBox1.Checked = True Then
                        Form43.Show()
                        Form43.Focus()
                    End If
                End If
            End If
        End If
        ' Correct count times 100 over problems shown. Example: 7 correct of 8 gives 87.5.
        Label10.Text = (Integer.Parse(Label8.Text) * 100 / Integer.Parse(Label6.Text)).ToString
        g2.DrawString("x", fnmoji2, Brushes.Black, 440, 19)
        g2.DrawString("=", fnt2, Brushes.Black, 470, 28)
        If uekai = 3 Then
            g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 500, 28)
        End If
        ' Draws the fraction bar under the longer of the two numbers and centres the shorter one,
        ' at about 27 px per digit. Example: 12 over 5 gives a bar from 515 to 579, with the 5
        ' shifted right by 13.5 px.
        If uekai = 2 And fukai = 1 Then
            Dim aa As Integer = TextBox7.TextLength
            Dim bb As Integer = TextBox6.TextLength
            g2.DrawLine(pen1, 515, 54, 525 + 27 * Max(aa, bb), 54)
            If aa > bb Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512 + (27 * (aa - bb) / 2), 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512 + (27 * (bb - aa) / 2), 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512, 50)
            End If
        End If
        ' With a sign, the sign is drawn at 500 and the fraction moves 30 px right.
        If uekai = 2 And fukai = 2 Then
            Dim aa As Integer = TextBox7.TextLength
            Dim bb As Integer = TextBox6.TextLength
            g2.DrawString("-", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Max(aa, bb), 54)
            If aa > bb Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (aa - bb) / 2), 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (bb - aa) / 2), 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
            End If
        End If
        If uekai = 2 And fukai = 3 Then
            Dim aa As Integer = TextBox7.TextLength
            Dim bb As Integer = TextBox6.TextLength
            g2.DrawString("+", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Max(aa, bb), 54)
            If aa > bb Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (aa - bb) / 2), 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (bb - aa) / 2), 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
            End If
        End If
        g2.Dispose()
        pen1.Dispose()
        fnt2.Dispose()
        fnmoji2.Dispose()
        PictureBox1.Image = me3
        PictureBox1.BringToFront()
        ' kaitohan tells Button1 that reportmondai has already advanced monsu.
        kaitohan = True
        reportmondai()
    End Sub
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
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        ' han is set by each new problem. The first Enter marks the answer and clears it, as
        ' Button2 and Button6 do; a later Enter only moves focus to the next-problem button.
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
    ''' Numeric-pad keys act as shortcuts here: * or Up moves to the numerator, / switches mode, and
    ''' + or - chooses the sign. Pressing + or - also forces fraction mode; the KeyPress filter
    ''' keeps these characters out of the text.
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
        ' Alternates between no sign (boxes at 527) and "+" (boxes at 550, leaving room for
        ' Label1). The - key does not change kotafugokai, so a later + press continues the same
        ' alternation.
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
    ''' Mirrors TextBox6_KeyDown, with * or Down moving focus to the denominator.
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
    ''' Cycles the sign 1 → 2 → 3 → 1 (none, minus, plus) and moves the boxes, as the + and - keys
    ''' do. Example: from minus, one click gives plus.
    ''' </summary>
    Sub kotafugoatai()
        If gamen = True Then
            fukai += 1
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
    ''' Alternates uekai between 2 and 3 (3 goes to 4 and wraps to 2). It brings the matching input
    ''' controls to the front and relabels Button5 with the mode that a further press selects.
    ''' </summary>
    Sub bunseikirikae()
        uekai += 1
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
    ''' Also allows '-' and '.' for negative and decimal answers; malformed text is rejected later
    ''' by IsNumeric in kurikaito.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Closes the other forms when this one closes.
    ''' </summary>
    Private Sub Form41_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Form42.Close()
        Form43.Close()
        Form16.Close()
        Form17.Close()
        Form26.Close()
        Form28.Close()
        Form27.Close()

    End Sub
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
        MessageBox.Show("カーソルがTextBox内にあるとき" + vbLf + vbLf + _
        "　分数と整数の切替えは，「/」でも切替えができます。" + vbLf + vbLf + _
        "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" + vbLf + vbLf + _
        "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Enter on the next-problem button marks the answer only while han is still set.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then Exit Sub
            han = False
            kurikaito()
        End If
    End Sub

    ''' <summary>
    ''' Draws the signed fraction buna/bunb, optionally followed by the letter moji, onto mgbb. It
    ''' then copies mgbb to (xx, yy) on bunvas and returns the x where the next term should start.
    ''' Passing "0" as moji means no letter is drawn.
    ''' </summary>
    Public Function bun(xx As Integer, yy As Integer, buna As Integer, bunb As Integer, fu As Integer, moji As String) As Integer

        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim fugouhaba, tugix, bunhaba, fugou, sabun As Integer
        Dim bunsi, bunbo As String
        bunsi = Math.Abs(buna).ToString
        bunbo = Math.Abs(bunb).ToString
        ' The sign comes from the product of numerator and denominator. A product of 0 counts as
        ' negative.
        If buna * bunb > 0 Then
            fugou = 1
        Else
            fugou = -1
        End If
        ' fu = 0 draws no sign even for a negative value, fu = 1 hides only a "+", and any other
        ' fu shows "+" or "-". A drawn sign takes 35 px.
        If fu = 0 Then
            fugouhaba = 0
        ElseIf fugou = -1 Then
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
        ' For a whole number, a coefficient of 1 is left out before a letter, e.g. "x" instead of
        ' "1x".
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
            ' Example: -3/4 with fu = 1 and moji "x" draws "-" (35 px) and a bar 43 px wide. The
            ' next x is then 35 + 43 - 4 = 74, the x is drawn there, and the function returns 74 +
            ' 30 + 10 = 114.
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
        Else
            gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
            tugix = tugix + moji.Length * 30 + 10
        End If
        ggb.DrawImage(mgbb, xx, yy)
        Return tugix
    End Function
    ''' <summary>
    ''' Leaving any answer box re-enables Button4's sign cycling and restores Button5's colour.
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
