''' <summary>
''' Generates random linear equations in x, draws each one as an image, checks the typed solution,
''' and records every problem in a grid kept on Form72. Button1_Click picks one of three equation
''' shapes and solves it while generating. The solution is kept as the reduced fraction kota1/kota3
''' with a positive denominator. The form then renders the equation through bunvas into PictureBox1
''' and calls monde to copy it into the record canvas. Enter or Button2 runs kurikaito, which
''' compares the answer in integer mode (TextBox5) or fraction mode (TextBox6 as denominator,
''' TextBox7 as numerator, with a sign state), stamps the answer and the result colour onto the
''' image, and calls reportmondai. reportmondai overwrites the same record slot and advances monsu.
''' </summary>
Public Class Form71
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
    Public da1u As Integer
    Public da1s As Integer
    Public da2 As Integer
    Public da2u As Integer
    Public da2s As Integer
    ''' <summary>
    ''' syof and syod are copies of the reduced denominator and numerator, so syod / syof is the
    ''' decimal value of the solution that integer mode accepts.
    ''' </summary>
    Public syof As Integer
    Public syod As Integer
    ''' <summary>
    ''' monsu is the 1-based slot in the 30-slot record grid for the current problem. It is advanced
    ''' after marking, or when a problem is skipped after the explanation was opened.
    ''' </summary>
    Public monsu As Integer
    Public monsux As Integer
    Public monsuy As Integer
    ''' <summary>
    ''' uekai selects the input mode: 2 is fraction entry and 3 is integer or decimal entry.
    ''' Button1_Click sets it briefly to 1 while it builds a problem.
    ''' </summary>
    Public uekai As Integer
    Public uekaib As Integer
    ''' <summary>
    ''' yaku is scratch space for greatest-common-divisor loops. It holds the largest i from 1 to
    ''' 100 that divides every value being tested.
    ''' </summary>
    Public yaku As Integer
    ''' <summary>
    ''' moncase is the equation shape: 0 is a·x+b = c(x+d), 1 is a(x+b) = c(x+d), and 2 is a·x +
    ''' d(c·x+b) = e.
    ''' </summary>
    Public moncase As Integer
    ''' <summary>
    ''' sdis1 to sdis4 are running horizontal offsets, in pixels, used while laying out the equation
    ''' text on bunvas.
    ''' </summary>
    Public sdis1, sdis2, sdis3, sdis4 As Integer
    Public kotafugo As String
    Public kotafugo2 As String
    Public fugo As String
    Public fugof As String
    Public fugob As String
    ''' <summary>
    ''' f1, f2, f2u, b1, b2, d1 and d2 are display strings for the coefficients. A coefficient of 1
    ''' becomes "" and -1 becomes "-", and constant terms carry an explicit "+" when they are
    ''' positive.
    ''' </summary>
    Public f1, f2, f2u, f2s As String
    Public b1, b2 As String
    Public d1, d2 As String
    Public fugofa As Integer
    Public fugoba As Integer
    ''' <summary>
    ''' kota1 and kota3 are the numerator and denominator of the solution x = kota1 / kota3. After
    ''' reduction they share no factor and kota3 is positive.
    ''' </summary>
    Public kota1 As Integer
    Public kota2 As Integer
    Public kota3 As Integer
    Public kota4 As Integer
    Public kotafu As Integer
    ''' <summary>
    ''' kotafugoa is the sign multiplier (1 or -1) applied to the typed numerator in fraction mode.
    ''' kotafugob has no use in the code shown.
    ''' </summary>
    Public kotafugoa As Integer
    Public kotafugob As Integer
    Public fukaib As Integer
    ''' <summary>
    ''' fukai is the sign state shown in front of a typed fraction: 1 means no sign, 2 means "-" and
    ''' 3 means "+". It controls where the answer is drawn.
    ''' </summary>
    Public fukai As Integer
    ''' <summary>
    ''' canvasall is the record image shared with Form72. It is sized from Form72's picture box when
    ''' this form is created, and each problem is drawn into a 200×55 cell of it.
    ''' </summary>
    Public canvasall As New Bitmap(Form72.PictureBox1.Width, Form72.PictureBox1.Height)
    Public kirokuhyouji As Boolean
    ''' <summary>
    ''' han is True while the shown problem is still waiting to be marked. Every Enter or click path
    ''' clears it before calling kurikaito, so one problem is not marked twice.
    ''' </summary>
    Public han As Boolean
    Public sspeed As Integer
    ''' <summary>
    ''' kaitohan is set by kurikaito once the current problem has been marked. Button1_Click reads
    ''' it to tell an answered problem from a skipped one.
    ''' </summary>
    Public kaitohan As Boolean
    ''' <summary>
    ''' kaisetu is set when Button6 opens Form73 for the current problem. Together with kaitohan =
    ''' False, it means the problem was skipped without an answer.
    ''' </summary>
    Public kaisetu As Boolean
    ''' <summary>
    ''' kotafugokai makes the keypad "+" key flip between the explicit "+" sign and no sign on the
    ''' typed fraction.
    ''' </summary>
    Public kotafugokai As Boolean
    Public kotafugokaib As Boolean
    Public mt As Integer
    ''' <summary>
    ''' bunvas is the 500×250 canvas the equation text is drawn on before it is scaled into
    ''' PictureBox1.
    ''' </summary>
    Dim bunvas As New Bitmap(500, 250)
    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    Dim mgaa As New Bitmap(800, 160)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' mgbb is the scratch canvas that bun draws a single fraction term on before copying it onto
    ''' bunvas.
    ''' </summary>
    Dim mgbb As New Bitmap(400, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim fnt As New System.Drawing.Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji As New System.Drawing.Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
    Dim bunpen As New Pen(Color.Black, 4)
    ''' <summary>
    ''' gamen must be True for Button4 to cycle the fraction sign. Load, the Divide key in the input
    ''' boxes, and focus loss all set it True.
    ''' </summary>
    Dim gamen As Boolean

    ''' <summary>
    ''' Shows Form73 for the current problem without marking it. Clearing han stops Enter from
    ''' marking it later, and kaisetu lets the next Button1 click count this problem's record slot
    ''' as used.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        han = False
        tokikata()
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If
        Form73.Show()
        kaisetu = True
        Form73.Focus()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        bunseikirikae()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        kotafugoatai()
    End Sub
    ''' <summary>
    ''' Sets the start state: the record is visible, the first slot is 1, integer input mode (uekai
    ''' 3) is active, the sign is unset, and the input boxes sit at x 527.
    ''' </summary>
    Private Sub Form71_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
        TextBox3.Hide()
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
    ''' Toggles whether the record window Form72 is shown. When it is shown again, it reattaches
    ''' canvasall so the problems recorded so far reappear.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form72.Hide()
        End If
        If kirokuhyouji = True Then
            Form72.Show()
            Form72.PictureBox1.Image = canvasall
        End If
    End Sub

    ''' <summary>
    ''' Marks the current answer. han is cleared first, and kurikaito sets it back to True if the
    ''' input turns out to be empty so the user can try again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        han = False
        kurikaito()
    End Sub
    ''' <summary>
    ''' Starts the next problem. It stops with Form74 once all 30 record slots are used, advances
    ''' the slot for a skipped problem, resets the input and sign state, generates and solves a
    ''' random equation, draws it, and records it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
            ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
            ' restart the first problem goes in slot 1.
            kaisetu = False
            Form74.Show()
            Form74.BringToFront()
            Exit Sub
        End If
        ' A problem left by Button6 without an answer keeps its unmarked record cell, so the new
        ' problem moves on to the next slot. Answered problems are advanced in reportmondai
        ' instead.
        If kaitohan = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False
        kaisetu = False
        han = True
        Button2.Show()
        ' Label6 counts the problems shown. kurikaito uses it as the base for the percentage
        ' score.
        Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        Button1.Text = "次の問題"
        Button1.Hide()
        Form73.Close()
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
        Dim mgbase As New Bitmap(800, 100)
        g.FillRectangle(Brushes.White, 0, 0, 800, 114)
        Dim fntm As New System.Drawing.Font("ＭＳ Ｐゴシック", 40)
        Dim fnmojim As New System.Drawing.Font("Times New Roman", 40, FontStyle.Bold)
        PictureBox1.Image = mgbase
        ' me1 is drawn first into me2, which has the size of PictureBox1. The equation canvas is
        ' drawn over it later.
        Dim me1 As New Bitmap(PictureBox1.Image)
        Dim me2 As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim m2 As Graphics = Graphics.FromImage(me2)
        m2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        m2.DrawImage(me1, 0, 0, 420, 370)
        Dim pen1 As New Pen(Color.Black, 5)

        Dim rnd As New Random()
        ' rnd.Next(0, 3) returns 0, 1 or 2, so each of the three equation shapes can be chosen.
        moncase = rnd.Next(0, 3)
        Dim i As Integer
        Select Case (moncase)
            Case 0
                ' Shape 0, fa1·x + ba1 = fa2(x + da2). The coefficients are reduced by their
                ' common factor, and the loop repeats until the reduced fa2 is not 1.
                Do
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
                    ' Bumping fa1 when it equals fa2 keeps fa1 - fa2, the denominator of the
                    ' solution, from being zero. It stays nonzero after both are divided by the
                    ' same factor.
                    If fa1 = fa2 Then
                        fa1 = fa1 + 1
                    End If
                    If rnd.Next(0, 4) < 2 Then
                        ba1 = rnd.Next(1, 10)
                    Else
                        ba1 = rnd.Next(1, 10) * -1
                    End If
                    If rnd.Next(0, 4) < 2 Then
                        da2 = rnd.Next(1, 10)
                    Else
                        da2 = rnd.Next(1, 10) * -1
                    End If

                    ' Finds the common factor of fa1, fa2 and ba1 by trying every i up to 100. A
                    ' zero fa1 divides by anything, so it does not limit the result. Example: -6,
                    ' 4, 2 gives yaku 2 and becomes -3, 2, 1.
                    yaku = 1
                    For i = 1 To 100
                        If fa1 Mod i = 0 And fa2 Mod i = 0 And ba1 Mod i = 0 Then
                            yaku = i
                        End If
                    Next
                    fa1 = fa1 / yaku
                    fa2 = fa2 / yaku
                    ba1 = ba1 / yaku
                Loop While fa2 = 1

                ' da1 = fa2·da2 is the expanded right-hand constant. It is used only when the left
                ' side is 0 and the equation is drawn as "0 = fa2·x + da1".
                da1 = fa2 * da2
                ' fa1·x + ba1 = fa2·x + fa2·da2 gives (fa1 - fa2)x = fa2·da2 - ba1, so x is kota1
                ' / kota3.
                kota1 = fa2 * da2 - ba1
                kota3 = fa1 - fa2
            Case 1
                ' Shape 1, fa1(x + ba2) = fa2(x + da2). Only fa1 and fa2 are reduced, and the loop
                ' repeats while they are equal so the denominator cannot be zero.
                Do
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
                    If rnd.Next(0, 4) < 2 Then
                        ba2 = rnd.Next(1, 10)
                    Else
                        ba2 = rnd.Next(1, 10) * -1
                    End If
                    If rnd.Next(0, 4) < 2 Then
                        da2 = rnd.Next(1, 10)
                    Else
                        da2 = rnd.Next(1, 10) * -1
                    End If
                    yaku = 1
                    For i = 1 To 100
                        If fa1 Mod i = 0 And fa2 Mod i = 0 Then
                            yaku = i
                        End If
                    Next
                    fa1 = fa1 / yaku
                    fa2 = fa2 / yaku
                Loop While fa2 = fa1

                da1 = fa2 * da2
                ' ba1 is the expanded left constant. Whenever fa1 is 0 it is also 0, so a zero fa1
                ' in this shape always uses the "0 = ..." drawing.
                ba1 = fa1 * ba2
                ' Example: fa1 3, ba2 2, fa2 -1, da2 5 gives 3(x+2) = -(x+5), so kota1 = -5 - 6 =
                ' -11 and kota3 = 4, which makes x = -11/4.
                kota1 = fa2 * da2 - ba2 * fa1
                kota3 = fa1 - fa2

            Case 2
                ' Shape 2, fa1·x + da2(fa2u·x + ba2) = da1. The loop repeats while fa1 =
                ' -da2·fa2u, which is exactly when the x terms would cancel.
                Do
                    If rnd.Next(0, 4) < 2 Then
                        fa1 = rnd.Next(1, 10)
                    Else
                        fa1 = rnd.Next(1, 10) * -1
                    End If
                    If rnd.Next(0, 4) < 2 Then
                        fa2u = rnd.Next(1, 10)
                    Else
                        fa2u = rnd.Next(1, 10) * -1
                    End If
                    If rnd.Next(0, 4) < 2 Then
                        ba2 = rnd.Next(1, 10)
                    Else
                        ba2 = rnd.Next(1, 10) * -1
                    End If
                    If rnd.Next(0, 4) < 2 Then
                        da2 = rnd.Next(1, 10)
                    Else
                        da2 = rnd.Next(1, 10) * -1
                    End If

                    If rnd.Next(0, 4) < 2 Then
                        ' da1 starts as an even number from -18 to 18 and is then reduced together
                        ' with fa1 and da2 by their common factor.
                        da1 = rnd.Next(0, 10) * 2
                    Else
                        da1 = rnd.Next(1, 10) * -2
                    End If
                    yaku = 1
                    For i = 1 To 100
                        If fa1 Mod i = 0 And da2 Mod i = 0 And da1 Mod i = 0 Then
                            yaku = i
                        End If
                    Next
                    fa1 = fa1 / yaku
                    da2 = da2 / yaku
                    da1 = da1 / yaku
                Loop While fa1 = da2 * fa2u * -1
                ' ba1 and fa2 hold the expanded forms of the bracket terms. The shape-2 drawing
                ' uses f2u, d2 and b2 instead.
                ba1 = da2 * ba2
                fa2 = da2 * fa2u * -1
                ' Example: fa1 2, fa2u 3, da2 -1, ba2 4, da1 6 gives kota1 = 6 + 4 = 10 and kota3
                ' = 2 - 3 = -1. After sign normalisation this is x = -10.
                kota1 = da1 - ba2 * da2
                kota3 = fa1 + fa2u * da2

        End Select
        ' Reduces the solution fraction. If kota1 is 0, every i divides it, so kota3 is divided by
        ' its own size. That leaves 0/1 or 0/-1, and the sign step then makes it 0/1. The
        ' denominator is at most 90 here, which is within the range tested.
        yaku = 1
        For i = 1 To 100
            If kota1 Mod i = 0 And kota3 Mod i = 0 Then
                yaku = i
            End If
        Next
        kota1 = kota1 / yaku
        kota3 = kota3 / yaku
        ' The denominator is made positive and the sign is moved to the numerator, so the fraction
        ' check can compare a positive typed denominator. Example: 6/-4 reduces to 3/-2 and
        ' becomes -3/2.
        If kota3 < 0 Then
            kota3 = kota3 * -1
            kota1 = kota1 * -1
        End If
        syof = kota3
        syod = kota1
        ' kota4 is set to 100 here and tested in kurikaito, which lets the decimal comparison
        ' accept an answer.
        kota4 = 100

        ' Coefficients in front of x drop a 1 and show -1 as just "-". A zero fa1 also becomes ""
        ' because that term is not drawn.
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
        ' The left constant gets a "+" only when an x term comes before it. A zero constant is not
        ' drawn.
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
        If ba2 > 0 Then
            b2 = "+" + ba2.ToString
        Else
            b2 = ba2.ToString
        End If
        ' Constants inside brackets and on the expanded right side carry an explicit sign. A zero
        ' becomes "".
        If da1 > 0 Then
            d1 = "+" + da1.ToString
        Else
            d1 = da1.ToString
        End If
        If da1 = 0 Then
            d1 = ""
        End If
        If da2 > 0 Then
            d2 = "+" + da2.ToString
        Else
            d2 = da2.ToString
        End If
        If da2 = 0 Then
            d2 = ""
        End If

        f1 = fa1.ToString
        If fa1 = 1 Or fa1 = 0 Then
            f1 = ""
        End If
        If fa1 = -1 Then
            f1 = "-"
        End If
        f2u = fa2u.ToString
        If fa2u = 1 Then
            f2u = ""
        End If
        If fa2u = -1 Then
            f2u = "-"
        End If

        ' Positions assume about 30 px per character of fntm. The italic "x" is drawn at y 15,
        ' against y 23 for the other text.
        Select Case (moncase)
            ' Each character of fntm is treated as 30 px wide. Example: fa1 2, ba1 -3, fa2 4, da2
            ' 1 places "2" at 30, "x" at 60, "-3" at 90, "=" at 150, "4(" at 180, "x" at 228 and
            ' "+1)" at 258.
            Case 0
                sdis4 = 30
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                ' With no x term and no constant on the left, this draws the expanded form "0 =
                ' fa2·x + da1".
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
                    ggb.DrawString(f2 + "(", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 60, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 78, 15)
                    ggb.DrawString(d2 + ")", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 108, 23)

                End If
            Case 1
                sdis4 = 30
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                ' Same zero-left layout as shape 0. The gaps between the bracket pieces are 18 to
                ' 40 px wider here because of the extra "(" on the left side.
                If fa1 = 0 And ba1 = 0 Then
                    ggb.DrawString("0=", fntm, Brushes.Black, sdis4, 23)
                    sdis3 = f2.Length * 30
                    ggb.DrawString(f2, fntm, Brushes.Black, sdis4 + 60, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis3 + 60, 15)
                    ggb.DrawString(d1, fntm, Brushes.Black, sdis4 + sdis3 + 85, 23)
                Else
                    If fa1 = 0 Then
                    Else
                        sdis1 = f1.Length * 30
                        ggb.DrawString(f1 + "(", fntm, Brushes.Black, sdis4, 23)
                        ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + 18, 15)
                    End If
                    ggb.DrawString(b2 + ")", fntm, Brushes.Black, sdis4 + sdis1 + 30 + 18, 23)
                    sdis2 = b2.Length * 30
                    ggb.DrawString("=", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 30 + 40, 23)
                    sdis3 = f2.Length * 30
                    ggb.DrawString(f2 + "(", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 60 + 40, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 78 + 36, 15)
                    ggb.DrawString(d2 + ")", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 108 + 40, 23)
                End If
            ' The multiplier d2 and the opening bracket are drawn as one string with f2u, and
            ' their combined length sets where the second x goes. The right side prints da1 with
            ' no "+" sign.
            Case 2
                sdis4 = 10
                ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
                sdis1 = f1.Length * 30
                ggb.DrawString(f1, fntm, Brushes.Black, sdis4, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1, 15)
                ggb.DrawString(d2 + "(" + f2u, fntm, Brushes.Black, sdis4 + sdis1 + 30, 23)
                sdis2 = (d2 + "(" + f2u).Length * 30
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + 10, 15)
                ggb.DrawString(b2 + ")", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 40, 23)
                sdis3 = b2.Length * 30
                ggb.DrawString("=", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 40 + 18, 23)
                ggb.DrawString(da1.ToString, fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 70 + 18, 23)
        End Select
        ' The 500×250 equation canvas is squeezed to 400×250 and shifted 5 px down over the
        ' background in me2, which then becomes the problem image.
        m2.DrawImage(bunvas, 0, 5, 400, 250)
        PictureBox1.Image = me2
        mgbase.Dispose()
        fntm.Dispose()
        fnmojim.Dispose()
        me1.Dispose()
        m2.Dispose()
        pen1.Dispose()
        ' TextBox1 to TextBox4, which Load hides, receive the numerator, the denominator and the
        ' decimal value of the solution.
        TextBox1.Text = kota1
        TextBox2.Text = kota3
        TextBox3.Text = mt
        TextBox4.Text = syod / syof
        ' Input returns to integer mode with no sign and the boxes back at x 527. This matches the
        ' Button5 label "分数" set below.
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
        ' The prompt panel is drawn before monde copies PictureBox1 into the record cell, so the
        ' cell shows the unanswered equation until kurikaito replaces it.
        kaitomae()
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
    ''' Only digits and Backspace reach the fraction boxes. The sign is chosen separately through
    ''' fukai.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        'キーが押されたときに何も処理しない（e.Handled = Trueにする）キー
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        'キーが押されたときに何も処理しない（e.Handled = Trueにする）キー
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs)
        'キーが押されたときに何も処理しない（e.Handled = Trueにする）キー
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs)
        'キーが押されたときに何も処理しない（e.Handled = Trueにする）キー
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Paints the instruction panel shown while an answer is still expected.
    ''' </summary>
    Public Sub kaitomae()
        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As New System.Drawing.Font("Arial", 20)
        gc.FillRectangle(Brushes.PaleTurquoise, 0, 0, 170, 124)
        gc.DrawString("答えを入れ", fntb, Brushes.SlateGray, 13, 25)
        gc.DrawString("解答クリック", fntb, Brushes.DimGray, 10, 65)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub
    ''' <summary>
    ''' Paints the panel that marks a correct answer.
    ''' </summary>
    Public Sub kaitogosei()
        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As New System.Drawing.Font("Arial", 40, FontStyle.Bold)
        gc.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gc.DrawString("正解", fntb, Brushes.Violet, 16, 36)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub
    ''' <summary>
    ''' Paints the panel that marks a wrong answer.
    ''' </summary>
    Public Sub kaitogomati()
        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As New System.Drawing.Font("Arial", 30)
        gc.FillEllipse(Brushes.Yellow, 0, 0, 170, 124)
        gc.FillRectangle(Brushes.Yellow, 10, 10, 150, 104)

        gc.DrawString("間違い", fntb, Brushes.Gray, 16, 39)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub
    ''' <summary>
    ''' Paints the panel that tells the user to go to the next problem, used after Button6.
    ''' </summary>
    Public Sub tokikata()
        Dim mgc As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As New System.Drawing.Font("Arial", 20)
        gc.FillRectangle(Brushes.Moccasin, 0, 0, 170, 124)
        gc.DrawString("次の問題を", fntb, Brushes.SlateGray, 13, 25)
        gc.DrawString("　クリック", fntb, Brushes.DimGray, 20, 65)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub
    ''' <summary>
    ''' Copies the current problem image into record cell monsu. Cells run down columns of 10 rows,
    ''' 60 px tall and 240 px wide. Example: monsu 13 gives monsuy 3 and monsux 2, so the cell is
    ''' drawn at (240, 120).
    ''' </summary>
    Public Sub monde()
        If kirokuhyouji = True Then
            Form72.Show()
        End If

        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)
        Dim me1 As New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' The picture already on Form72 is drawn onto canvasall first, so earlier cells are kept
        ' when the canvas is updated.
        If Form72.PictureBox1.Image Is Nothing = False Then
            Dim me2 As New Bitmap(Form72.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form72.PictureBox1.Width, Form72.PictureBox1.Height)
            me2.Dispose()
        End If
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form72.PictureBox1.Image = canvasall
    End Sub
    ''' <summary>
    ''' Same cell copy as monde, made after marking so the answered image replaces the unanswered
    ''' one in the same cell. monsu then moves to the next slot.
    ''' </summary>
    Public Sub reportmondai()
        If kirokuhyouji = True Then
            Form72.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)
        Dim me1 As New Bitmap(PictureBox1.Image)
        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        If Form72.PictureBox1.Image Is Nothing = False Then
            Dim me2 As New Bitmap(Form72.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form72.PictureBox1.Width, Form72.PictureBox1.Height)
            me2.Dispose()
        End If
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()
        Form72.PictureBox1.Image = canvasall
        monsu = monsu + 1
    End Sub
    ''' <summary>
    ''' Marks the typed answer against kota1/kota3. It colours the area right of x 420 cyan or
    ''' yellow, updates the correct and wrong counts and the percentage, writes "x =" and the typed
    ''' answer into the image, and records the result.
    ''' </summary>
    Public Sub kurikaito()
        Button2.Hide()
        Button1.Show()
        Dim me3 As New Bitmap(PictureBox1.Image)
        Dim g2 As Graphics = Graphics.FromImage(me3)
        Dim pen1 As New Pen(Color.Black, 5)
        Dim fnt2 As New System.Drawing.Font("ＭＳ Ｐゴシック", 40)
        Dim fnmoji2 As New System.Drawing.Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)

        If uekai = 2 Then
            ' With either fraction box empty, it restores Button2 and han and returns before
            ' anything is counted, so the same problem can be answered again.
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' Text is converted to numbers by late binding. The fraction must be fully reduced and
            ' must have a denominator other than 1, because kota1/kota3 is reduced and
            ' whole-number answers are meant for integer mode. Example: x = -3/2 needs sign "-",
            ' numerator 3 and denominator 2.
            If kota1 = TextBox7.Text * kotafugoa And kota3 = TextBox6.Text And TextBox6.Text <> 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                If CheckBox1.Checked Then
                    Form73.Show()
                    Form73.Focus()
                End If
            End If
        End If

        If uekai = 3 Then
            ' Integer mode requires numeric text. Anything else gives the same retry path as empty
            ' fraction boxes.
            If TextBox5.Text = "" OrElse Not IsNumeric(TextBox5.Text) Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' An integer solution (denominator 1) matches the typed number directly.
            If TextBox5.Text = kota1 And kota3 = 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                ' A zero solution accepts any text that converts to 0, such as "0.0" or "-0".
                If TextBox5.Text = 0 And kota1 = 0 Then
                    g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                    kaitogosei()
                    Button1.Focus()
                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                Else
                    ' Any solution is also accepted as its decimal value. Example: -3/2 accepts
                    ' "-1.5". A repeating value such as 1/3 cannot be matched exactly by a typed
                    ' decimal.
                    If TextBox5.Text = syod / syof And kota4 = 100 Then
                        g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                        kaitogosei()
                        Button1.Focus()
                        Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
                    Else
                        g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                        kaitogomati()
                        Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                        If CheckBox1.Checked Then
                            Form73.Show()
                            Form73.Focus()
                        End If
                    End If
                End If
            End If
        End If

        ' Score as a percentage of the problems shown so far. The "/" here is floating-point
        ' division, so the label can show decimals.
        Label10.Text = (Integer.Parse(Label8.Text) * 100 / Integer.Parse(Label6.Text)).ToString
        ' The answer is written in the area right of x 420 that was just coloured, starting with
        ' "x =".
        g2.DrawString("x", fnmoji2, Brushes.Black, 440, 19)
        g2.DrawString("=", fnt2, Brushes.Black, 470, 28)
        If uekai = 3 Then
            g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 500, 28)
        End If
        ' Unsigned fraction: the bar is 27 px per digit of the longer part plus 10 px, and the
        ' shorter part is moved right by half the digit difference times 27. Example: 12 over 5
        ' draws the bar from 515 to 579 and puts the 5 at 525.5.
        If uekai = 2 And fukai = 1 Then
            Dim dtm7 As Integer = TextBox7.TextLength
            Dim dtm6 As Integer = TextBox6.TextLength
            g2.DrawLine(pen1, 515, 54, 525 + 27 * Math.Max(dtm7, dtm6), 54)
            If dtm7 > dtm6 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512 + (27 * (dtm7 - dtm6)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512 + (27 * (dtm6 - dtm7)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512, 50)
            End If
        End If
        ' Signed fractions put the sign at x 500 and move the whole fraction 30 px right to 542.
        If uekai = 2 And fukai = 2 Then
            Dim dtm7 As Integer = TextBox7.TextLength
            Dim dtm6 As Integer = TextBox6.TextLength
            g2.DrawString("-", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Math.Max(dtm7, dtm6), 54)
            If dtm7 > dtm6 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (dtm7 - dtm6)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (dtm6 - dtm7)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
            End If
        End If
        If uekai = 2 And fukai = 3 Then
            Dim dtm7 As Integer = TextBox7.TextLength
            Dim dtm6 As Integer = TextBox6.TextLength
            g2.DrawString("+", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Math.Max(dtm7, dtm6), 54)
            If dtm7 > dtm6 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (dtm7 - dtm6)) / 2, 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (dtm6 - dtm7)) / 2, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
            End If
        End If

        g2.Dispose()
        pen1.Dispose()
        fnt2.Dispose()
        fnmoji2.Dispose()
        PictureBox1.Image = me3
        PictureBox1.BringToFront()
        ' kaitohan tells the next Button1 click that this problem was answered, so that click does
        ' not advance monsu again.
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

    ''' <summary>
    ''' han is set when a problem is shown and cleared by the first Enter, Button2 or Button6. A
    ''' later Enter moves focus to Button1 instead of marking the same problem again.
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
        ' Keypad "/" switches between integer and fraction entry.
        If e.KeyCode = Keys.Divide Then
            gamen = True
            bunseikirikae()
        End If
    End Sub
    ''' <summary>
    ''' Handles the fraction denominator box. Enter marks or moves focus, "/" switches mode, "*" or
    ''' Up moves to the numerator, and keypad "+" or "-" sets the sign.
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
        ' Keypad "+" switches to fraction mode and flips between an explicit "+" and no sign. The
        ' boxes shift to x 550 to make room for a sign label, or back to 527 when there is no
        ' sign.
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
        ' Keypad "-" always sets a negative fraction, so the numerator is multiplied by -1 when
        ' marking.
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
    ''' Mirrors the denominator handler for the numerator box. "*" or Down returns to the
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
    ''' Button4 cycles the fraction sign from none to "-" to "+" and back to none. kotafugoa and the
    ''' box positions are kept in step with the chosen sign.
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
    ''' Flips between fraction entry (2) and integer entry (3). Values above 3 wrap to 2, and the 1
    ''' left by Button1_Click moves to 2. The matching input controls are brought to the front and
    ''' focused.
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

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Integer mode also allows "-" and "." so negative and decimal answers can be typed.
        ' kurikaito rejects text that is not numeric.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Closing this form also closes the related forms, so none of them is left open on its own.
    ''' </summary>
    Private Sub Form71_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Form72.Close()
        Form73.Close()
        Form16.Close()
        Form17.Close()
        Form26.Close()
        Form28.Close()
        Form27.Close()
        Form85.Close()
    End Sub

    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
        MessageBox.Show("カーソルがTextBox内にあるとき" & vbLf & vbLf & _
            "　分数と整数の切替えは，「/」でも切替えができます。" & vbLf & vbLf & _
                        "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" & vbLf & vbLf & _
                        "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    ''' <summary>
    ''' Enter on Button1 marks the answer only while han is set. Otherwise the key press is ignored.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then Exit Sub
            han = False
            kurikaito()
        End If
    End Sub
    ''' <summary>
    ''' Draws one term on mgbb: a signed integer or stacked fraction buna/bunb, optionally followed
    ''' by the letter moji ("0" means no letter). The term is then pasted onto bunvas at (xx, yy),
    ''' and the function returns the x position where the next term should start, in mgbb
    ''' coordinates.
    ''' </summary>
    Public Function bun(ByVal xx As Integer, ByVal yy As Integer, ByVal buna As Integer, ByVal bunb As Integer, ByVal fu As Integer, ByVal moji As String) As Integer
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim bunsi As String = Math.Abs(buna).ToString
        Dim bunbo As String = Math.Abs(bunb).ToString
        Dim fugou As Integer
        Dim tugix As Integer
        Dim fugouhaba As Integer
        Dim bunhaba As Integer
        ' The sign comes from the product, so -3/4 and 3/-4 both draw "-". Both parts are then
        ' drawn as absolute values.
        If buna * bunb >= 0 Then
            fugou = 1
        Else
            fugou = -1
        End If
        ' fu 0 suppresses the sign entirely. fu 1 shows only a "-". Any other fu also shows a "+"
        ' for non-negative values. A drawn sign takes 35 px.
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
        ' A denominator of ±1 is drawn as a whole number. A coefficient 1 in front of a letter is
        ' left out, so "x" is drawn rather than "1x".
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
            ' Example: buna 12 and bunb -5 draw "-", then 12 at 38 and 5 at 53, which is centred
            ' by sabun 15. The bar runs from 40 to 108, and the returned x is 104, or 144 after an
            ' "x".
            If buna = 0 Then
                gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23)
            Else
                ' The shorter of numerator and denominator is shifted by half the digit difference
                ' times 30 px. Example: buna -3, bunb 4, fu 1 draws "-" at 0 with fugouhaba 35, the bar
                ' from 40 to 78, and returns 74, or 114 after an "x".
                Dim sabun As Integer = Math.Abs(bunbo.Length - bunsi.Length) * 30 / 2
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
        ' After a zero numerator the letter is not drawn and the position only moves 5 px.
        ' Otherwise the letter is drawn in the italic font and the position moves on by 30 px per
        ' character plus 10.
        If moji = "0" Then
        Else
            If buna = 0 Then
                tugix = tugix + 5
            Else
                gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
                tugix = tugix + moji.Length * 30 + 10
            End If
        End If
        ' The whole 400×160 scratch canvas is pasted, including its white background, so whatever
        ' bunvas had under that area is covered.
        ggb.DrawImage(mgbb, xx, yy)
        Return tugix
    End Function

    ''' <summary>
    ''' Leaving any input box re-enables Button4's sign cycling through gamen and resets Button5's
    ''' colour.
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
