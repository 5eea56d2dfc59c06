' Generates random linear equations of the form a·x + b = c·x + d with one- or two-place decimal
' coefficients, draws each as an image, grades the learner's answer and files every problem image
' into a 3-column, 10-row record sheet shown on Form62. Button1_Click builds and reduces the
' coefficients, works out the reduced solution kota1/kota3, renders the equation through bunvas
' into PictureBox1 and calls monde to paste it into slot monsu. Enter or Button2 runs kurikaito,
' which checks the answer, annotates a copy of the image and calls reportmondai to overwrite the
' same slot and advance monsu. The handlers share state through fields: han (an answer may still
' be graded), uekai (3 for integer/decimal entry, 2 for fraction entry), fukai and kotafugoa
' (fraction sign), and kaitohan and kaisetu (problem answered or skipped).
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Convert
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Public Class Form61
    ''' <summary>
    ''' Coefficients of the current equation, held as whole numbers and divided by mt wherever they
    ''' are displayed: fa1 and ba1 are the x coefficient and constant on the left, fa2 and da1 those
    ''' on the right.
    ''' </summary>
    Public fa1, fa1u, fa1s As Integer
    Public fa2, fa2u, fa2s As Integer
    Public ba1, ba1u, ba1s As Integer
    Public ba2, ba2u, ba2s As Integer
    Public da1, da1u, da1s As Integer
    Public da2, da2u, da2s As Integer
    ''' <summary>
    ''' syof and syod are the reduced denominator and numerator of the solution; monsu is the
    ''' 1-based record slot of the current problem, and monsux and monsuy are its column and row.
    ''' </summary>
    Public syof, syod, monsu, monsux, monsuy As Integer
    ''' <summary>
    ''' Input mode: 3 means the answer is typed in TextBox5, 2 means a fraction with numerator
    ''' TextBox7 over denominator TextBox6.
    ''' </summary>
    Public uekai, uekaib As Integer
    ''' <summary>
    ''' Working value for the greatest-common-divisor searches in Button1_Click.
    ''' </summary>
    Public yaku As Integer
    Public moncase As Integer
    ''' <summary>
    ''' Running x offsets used while laying out the equation text.
    ''' </summary>
    Public sdis1, sdis2, sdis3, sdis4 As Integer '座標の移動のための変数４個
    ''' <summary>
    ''' kotafugo is the sign text shown in Label1 in front of the fraction: empty, "-" or "+".
    ''' </summary>
    Public kotafugo, kotafugo2, fugo, fugof, fugob As String
    Public f1 As String
    Public f2, f2u, f2s As String
    Public b1 As String
    Public b2 As String
    Public d1 As String
    Public fugofa, fugoba As Integer
    ''' <summary>
    ''' kota1 and kota3 hold the reduced numerator and the positive denominator of the solution;
    ''' kota4 is set to 100 for each problem and is tested when a decimal answer is graded.
    ''' </summary>
    Public kota1, kota2, kota3, kota4 As Integer
    ''' <summary>
    ''' kotafugoa is the ±1 factor applied to the typed numerator when grading; fukai is the sign
    ''' state, 1 for no sign, 2 for minus, 3 for plus.
    ''' </summary>
    Public kotafu, kotafugoa, kotafugob, fukaib, fukai As Integer
    ''' <summary>
    ''' Record sheet shared with Form62 and sized to its picture box; each problem occupies a 240 by
    ''' 60 pixel cell.
    ''' </summary>
    Public canvasall As Bitmap = New Bitmap(Form62.PictureBox1.Width, Form62.PictureBox1.Height)
    ''' <summary>
    ''' han is True while the current problem can still be graded; kaitohan marks it graded; kaisetu
    ''' marks that Button6 ended it without grading; kotafugokai remembers where the "+" key toggle
    ''' stands.
    ''' </summary>
    Public kirokuhyouji, han, kaitohan, kaisetu, kotafugokai, kotafugokaib As Boolean
    Public sspeed As Integer
    Public mt As Integer
    ''' <summary>
    ''' The equation is drawn here through ggb, then scaled into the PictureBox1 image.
    ''' </summary>
    Dim bunvas As Bitmap = New Bitmap(650, 250)

    Dim ggb As Graphics = Graphics.FromImage(bunvas)
    Dim mgaa As Bitmap = New Bitmap(1000, 160)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Scratch canvas used by bun for one term before that term is stamped onto bunvas.
    ''' </summary>
    Dim mgbb As Bitmap = New Bitmap(400, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim fnt As Font = New Font("ＭＳ Ｐゴシック", 40.0F)
    Dim fnmoji As Font = New Font("Times New Roman", 40.0F, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
    Dim bunpen As Pen = New Pen(Color.Black, 4)
    ''' <summary>
    ''' While False, kotafugoatai ignores the sign button; the LostFocus handlers set it back to
    ''' True.
    ''' </summary>
    Dim gamen As Boolean
    ''' <summary>
    ''' Ends the current problem without grading: clearing han stops Enter from grading it, and
    ''' kaisetu tells Button1_Click that the slot must be advanced by hand, because reportmondai is
    ''' not reached on this path.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        han = False
        tokikata()
        ' Before any problem exists there is nothing to explain, so the handler stops here and
        ' kaisetu stays False.
        If PictureBox1.Image Is Nothing Then Exit Sub
        Form63.Show()
        kaisetu = True
        Form63.Focus()
    End Sub

    ''' <summary>
    ''' Switches between fraction and integer entry.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        bunseikirikae()
    End Sub
    ''' <summary>
    ''' Cycles the fraction sign.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        kotafugoatai()
    End Sub

    ''' <summary>
    ''' Starts in integer entry mode with no fraction sign, record slot 1 and the record window
    ''' enabled; TextBox1 to TextBox4 stay hidden because they only hold values of the current
    ''' answer.
    ''' </summary>
    Private Sub Form61_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
    ''' Toggles the record window; on showing it, canvasall is reattached so the sheet is up to
    ''' date.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form62.Hide()
        End If
        If kirokuhyouji = True Then
            Form62.Show()
            Form62.PictureBox1.Image = canvasall
        End If

    End Sub

    ''' <summary>
    ''' han is cleared before grading so that a later Enter on the same problem does not grade it
    ''' again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        han = False
        kurikaito()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The record sheet has 30 cells, 3 columns of 10; after the 30th problem is graded
        ' reportmondai leaves monsu at 31, which ends the round here.
        If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
            ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
            ' restart the first problem goes in slot 1.
            kaisetu = False
            Form64.Show()
            Form64.BringToFront()
        Else

            ' A skipped problem never reaches reportmondai, so its cell is kept by advancing here:
            ' a problem in slot 4 skipped with Button6 makes the next problem go to slot 5.
            If kaitohan = False And kaisetu = True Then
                monsu = monsu + 1
            End If
            kaitohan = False
            kaisetu = False
            han = True
            Button2.Show()

            ' Label6 counts the problems shown and must hold an integer for Integer.Parse.
            Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString()
            TextBox5.Text = ""
            TextBox6.Text = ""
            TextBox7.Text = ""
            Button1.Text = "次の問題"
            ' Button1 stays hidden until the problem has been graded or skipped.
            Button1.Hide()
            Form63.Close()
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
            ' Me.g on the next line draws on the field bitmap mgaa, not on this one.
            Dim mgbase As Bitmap = New Bitmap(800, 100)
            Me.g.FillRectangle(Brushes.White, 0, 0, 800, 114)
            Dim fntm As Font = New Font("ＭＳ Ｐゴシック", 40.0F)
            Dim fnmojim As Font = New Font("Times New Roman", 40.0F, Drawing.FontStyle.Bold)

            ' A blank base image is put in first so that me1 can be copied from the control; me2
            ' has the control's own size and becomes the final image.
            PictureBox1.Image = mgbase
            Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
            Dim me2 As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
            Dim m2 As Graphics = Graphics.FromImage(me2)


            m2.InterpolationMode = InterpolationMode.HighQualityBicubic

            m2.DrawImage(me1, 0, 0, 420, 370)
            Dim pen1 As Pen = New Pen(Color.Black, 5)
            Dim rnd As Random = New Random()
            ' Each branch has an even chance: mt = 10 gives coefficients with one decimal place,
            ' mt = 100 gives two; with mt = 10, fa1 is a multiple of 6 from -72 to 72 and is shown
            ' as -7.2 to 7.2.
            If rnd.Next(0, 4) < 2 Then
                mt = 10
                If rnd.Next(0, 4) < 2 Then
                    fa1 = rnd.Next(0, 13) * 6
                Else
                    fa1 = rnd.Next(1, 13) * -6
                End If
                If rnd.Next(0, 4) < 2 Then
                    fa2 = rnd.Next(1, 16) * 3
                Else
                    fa2 = rnd.Next(1, 16) * -3
                End If
                ' Keeping fa1 different from fa2 keeps kota3 = fa1 - fa2 nonzero, so the equation
                ' has exactly one solution and the later division by syof does not meet zero.
                If fa1 = fa2 Then fa1 = fa1 + 1
                If rnd.Next(0, 4) < 2 Then
                    ba1 = rnd.Next(1, 10) * 9
                Else
                    ba1 = rnd.Next(1, 10) * -9
                End If
                If rnd.Next(0, 4) < 2 Then
                    da1 = rnd.Next(0, 10) * 6
                Else
                    da1 = rnd.Next(1, 10) * -6
                End If
                ' One time in three the right constant is dropped and the left constant becomes a
                ' multiple of 4; otherwise the left constant is 0 half the time and a multiple of
                ' 9 the rest; every path here sets ba1 again.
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
            Else
                ' Same scheme at two decimal places, with coefficients in steps of 10, 3, 4, 10
                ' and 2.
                mt = 100
                If rnd.Next(0, 4) < 2 Then
                    fa1 = rnd.Next(0, 13) * 10
                Else
                    fa1 = rnd.Next(1, 13) * -10
                End If
                If rnd.Next(0, 4) < 2 Then
                    fa2 = rnd.Next(1, 16) * 3
                Else
                    fa2 = rnd.Next(1, 16) * -3
                End If
                If fa1 = fa2 Then fa1 = fa1 + 1
                If rnd.Next(0, 4) < 2 Then
                    ba1 = rnd.Next(1, 25) * 4
                Else
                    ba1 = rnd.Next(1, 25) * -4
                End If
                If rnd.Next(0, 4) < 2 Then
                    da1 = rnd.Next(0, 50) * 2
                Else
                    da1 = rnd.Next(1, 50) * -2
                End If
                If rnd.Next(0, 6) < 2 Then
                    da1 = 0
                    If rnd.Next(0, 4) < 2 Then
                        ba1 = rnd.Next(1, 16) * 10
                    Else
                        ba1 = rnd.Next(1, 16) * -10
                    End If
                Else
                    If rnd.Next(0, 4) < 2 Then
                        ba1 = 0
                    Else
                        If rnd.Next(0, 4) < 2 Then
                            ba1 = rnd.Next(1, 20) * 10
                        Else
                            ba1 = rnd.Next(1, 20) * -10
                        End If
                    End If
                End If
            End If
            ' yaku ends as the largest k up to 1000 that divides all four coefficients; a zero
            ' coefficient is divisible by every k, and fa2 is never zero, so yaku stays at most
            ' 45.
            yaku = 1
            For k = 1 To 1000 Step 1
                If fa1 Mod k = 0 And fa2 Mod k = 0 And da1 Mod k = 0 And ba1 Mod k = 0 Then
                    yaku = k
                End If
            Next
            ' Dividing every coefficient by the same factor keeps the equation equivalent but
            ' shortens the decimals: with mt = 10, fa1 = 60, fa2 = 30, ba1 = 0 and da1 = 90, yaku
            ' is 30, giving 0.2x = 0.1x + 0.3; the quotients are exact, so assigning them back to
            ' Integer loses nothing.
            fa1 = fa1 / yaku
            fa2 = fa2 / yaku
            da1 = da1 / yaku
            ba1 = ba1 / yaku
            ' From fa1·x + ba1 = fa2·x + da1 the solution is (da1 - ba1) / (fa1 - fa2); the scale
            ' mt cancels, so the fraction is kept in whole numbers.
            kota1 = da1 - ba1
            kota3 = fa1 - fa2
            ' Reduces the solution fraction; both parts stay far below 1000, so the loop finds
            ' their greatest common divisor, and when kota1 is 0 the result is 0 over ±1.
            yaku = 1
            For k = 1 To 1000 Step 1
                If kota1 Mod k = 0 And kota3 Mod k = 0 Then
                    yaku = k
                End If
            Next
            kota1 = kota1 / yaku
            kota3 = kota3 / yaku
            ' The sign goes to the numerator so that the denominator is positive: kota1 = 12 and
            ' kota3 = -8 reduce to 3 and -2, then become -3 and 2, that is x = -1.5.
            If kota3 < 0 Then
                kota3 = kota3 * -1
                kota1 = kota1 * -1
            End If
            syof = kota3
            syod = kota1
            ' kurikaito accepts a decimal answer only while kota4 is 100.
            kota4 = 100
            ' Text forms of the coefficients kept in public fields: an x coefficient of 1 (or 0 on
            ' the left) gives empty text and -1 gives "-"; b1 gets a leading "+" only when a left
            ' x term comes before it, and d1 is empty for zero.
            f1 = fa1.ToString()
            If fa1 = 1 Or fa1 = 0 Then
                f1 = ""
            End If
            If fa1 = -1 Then
                f1 = "-"
            End If
            f2 = fa2.ToString()
            If fa2 = 1 Then
                f2 = ""
            End If
            If fa2 = -1 Then
                f2 = "-"
            End If
            If ba1 > 0 Then
                If fa1 = 0 Then
                    b1 = ba1.ToString()
                Else
                    b1 = "+" & ba1.ToString()
                End If


            Else
                If ba1 = 0 Then
                    b1 = ""
                Else
                    b1 = ba1.ToString()
                End If
            End If
            If da1 > 0 Then
                d1 = "+" & da1.ToString()
            Else
                d1 = da1.ToString()
            End If
            If da1 = 0 Then
                d1 = ""
            End If
            ' Widths are estimated at 30 pixels per character; a value with a decimal point gets
            ' 20 less because the point is narrow.
            sdis4 = 0

            ' Clears only the band that one line of equation uses.
            ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)

            ' With both left terms zero the left side is written as "0=" and the right x term
            ' starts at x = 60.
            If fa1 = 0 And ba1 = 0 Then
                ggb.DrawString("0=", fntm, Brushes.Black, sdis4, 23)
                ' Example: fa2 = -15 with mt = 10 shows as "-1.5", which is not a whole number, so
                ' sdis3 is 4 × 30 - 20 = 100 and the "x" lands at 160.
                If fa2 Mod mt = 0 Then
                    sdis3 = (fa2 / mt).ToString().Length * 30
                Else
                    sdis3 = (fa2 / mt).ToString().Length * 30 - 20
                End If
                ggb.DrawString((fa2 / mt).ToString(), fntm, Brushes.Black, sdis4 + 60, 23)
                ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis3 + 60, 15)
                If da1 = 0 Then

                Else
                    If da1 > 0 Then
                        ggb.DrawString("+" & (da1 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis3 + 90, 23)

                    Else
                        ggb.DrawString((da1 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis3 + 90, 23)

                    End If
                End If

            Else
                ' With no left x term its width is 0, and the constant below is written without a
                ' "+".
                If fa1 = 0 Then
                    sdis1 = 0
                Else
                    If fa1 Mod mt = 0 Then
                        ' A shown coefficient of exactly 1 or -1 (fa1 = ±mt) is written as "x" or
                        ' "-x", with the minus taking 30 pixels.
                        If fa1 = mt Then
                            sdis1 = 0
                            ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1, 15)
                        ElseIf fa1 * -1 = mt Then
                            sdis1 = 30
                            ggb.DrawString("-", fntm, Brushes.Black, sdis4, 23)
                            ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1, 15)
                        Else
                            sdis1 = (fa1 / mt).ToString().Length * 30
                            ggb.DrawString((fa1 / mt).ToString(), fntm, Brushes.Black, sdis4, 23)
                            ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1, 15)
                        End If
                    Else
                        sdis1 = (fa1 / mt).ToString().Length * 30 - 20
                        ggb.DrawString((fa1 / mt).ToString(), fntm, Brushes.Black, sdis4, 23)
                        ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1, 15)
                    End If

                End If

                If ba1 = 0 Then
                    sdis2 = 0
                Else
                    ' With no x term in front, the constant needs no "+", so the positive and
                    ' negative cases draw it the same way.
                    If fa1 = 0 Then
                        If ba1 > 0 Then
                            ggb.DrawString((ba1 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis1 + 30, 23)
                            If ba1 Mod mt = 0 Then
                                sdis2 = (ba1 / mt).ToString().Length * 30
                            Else
                                sdis2 = (ba1 / mt).ToString().Length * 30 - 20
                            End If

                        Else
                            ggb.DrawString((ba1 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis1 + 30, 23)
                            If ba1 Mod mt = 0 Then
                                sdis2 = (ba1 / mt).ToString().Length * 30
                            Else
                                sdis2 = (ba1 / mt).ToString().Length * 30 - 20
                            End If

                        End If
                    Else
                        If ba1 > 0 Then
                            ggb.DrawString("+" & (ba1 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis1 + 30, 23)
                            If ba1 Mod mt = 0 Then
                                ' The "+" counts as one more 30-pixel character.
                                sdis2 = ("+" & (ba1 / mt)).Length * 30
                            Else
                                sdis2 = ("+" & (ba1 / mt)).Length * 30 - 20
                            End If

                        Else
                            ggb.DrawString((ba1 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis1 + 30, 23)
                            If ba1 Mod mt = 0 Then
                                sdis2 = (ba1 / mt).ToString().Length * 30
                            Else
                                sdis2 = (ba1 / mt).ToString().Length * 30 - 20
                            End If

                        End If

                    End If
                End If
                ' The "=" sits 30 pixels after the left side; the right side begins 60 pixels
                ' after it.
                ggb.DrawString("=", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 30, 23)
                If fa2 Mod mt = 0 Then
                    If fa2 = mt Then
                        sdis3 = 0
                        ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 60, 15)

                    Else
                        If fa2 * -1 = mt Then
                            sdis3 = 30
                            ggb.DrawString("-", fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 60, 23)

                            ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 60, 15)

                        Else
                            sdis3 = (fa2 / mt).ToString().Length * 30
                            ggb.DrawString((fa2 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 60, 23)
                            ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 60, 15)

                        End If
                    End If
                Else
                    sdis3 = (fa2 / mt).ToString().Length * 30 - 20
                    ggb.DrawString((fa2 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + 60, 23)
                    ggb.DrawString("x", fnmoji, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 60, 15)

                End If
                ' The right constant follows the right x term; a zero constant is left out.
                If da1 = 0 Then

                Else
                    If da1 > 0 Then
                        ggb.DrawString("+" & (da1 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 90, 23)

                    Else
                        ggb.DrawString((da1 / mt).ToString(), fntm, Brushes.Black, sdis4 + sdis1 + sdis2 + sdis3 + 90, 23)

                    End If
                End If

            End If
            ' The 650-pixel-wide equation canvas is squeezed into a 400 by 250 area, so the text
            ' shrinks horizontally.
            m2.DrawImage(bunvas, 0, 5, 400, 250)

            ' me2 replaces mgbase in the control before mgbase is disposed, so the control does
            ' not hold a disposed image.
            PictureBox1.Image = me2
            mgbase.Dispose()
            fntm.Dispose()
            fnmojim.Dispose()
            me1.Dispose()
            m2.Dispose()
            pen1.Dispose()

            ' Hidden boxes keep the reduced numerator, the denominator, the scale and the decimal
            ' value of the solution.
            TextBox1.Text = kota1
            TextBox2.Text = kota3
            TextBox3.Text = mt
            TextBox4.Text = syod / syof

            ' Each new problem starts in integer entry with no fraction sign, so the fraction
            ' boxes go back to the left position used when no sign label is shown.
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
            ' monde copies PictureBox1.Image into the record sheet, so it must run after the new
            ' problem image has been set.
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
        End If
    End Sub
    Sub yobi()
    End Sub

    ''' <summary>
    ''' Since only digits and Backspace reach the two fraction boxes, the sign has to come from
    ''' fukai, and the numeric conversions in kurikaito only need to guard against empty text.
    ''' </summary>
    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        ' 押されたキーが 0～9以外で、Backspaceキーでもなかったら イベントをキャンセルする 
        If (e.KeyChar < Chr(48) OrElse Chr(57) < e.KeyChar) AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7.KeyPress
        ' 押されたキーが 0～9以外で、Backspaceキーでもなかったら イベントをキャンセルする 
        If (e.KeyChar < Chr(48) OrElse Chr(57) < e.KeyChar) AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' 押されたキーが 0～9以外で、Backspaceキーでもなかったら イベントをキャンセルする 
        If (e.KeyChar < Chr(48) OrElse Chr(57) < e.KeyChar) AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' 押されたキーが 0～9以外で、Backspaceキーでもなかったら イベントをキャンセルする 
        If (e.KeyChar < Chr(48) OrElse Chr(57) < e.KeyChar) AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Draws the "enter answer" prompt in PictureBox3; this method and the three below each build a
    ''' new bitmap of the panel's size, fill a background, write a label and hand the bitmap to the
    ''' control.
    ''' </summary>
    Sub kaitomae()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 20.0F)
        gc.FillRectangle(Brushes.PaleTurquoise, 0, 0, 170, 124)
        gc.DrawString("答えを入れ", fntb, Brushes.SlateGray, 13, 25)
        gc.DrawString("解答クリック", fntb, Brushes.DimGray, 10, 65)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub

    ''' <summary>
    ''' Panel shown for a correct answer.
    ''' </summary>
    Sub kaitogosei()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 40.0F, FontStyle.Bold)
        gc.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gc.DrawString("正解", fntb, Brushes.Violet, 16, 36)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub

    ''' <summary>
    ''' Panel shown for a wrong answer.
    ''' </summary>
    Sub kaitogomati()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 30.0F)
        gc.FillEllipse(Brushes.Yellow, 0, 0, 170, 124)
        gc.FillRectangle(Brushes.Yellow, 10, 10, 150, 104)
        gc.DrawString("間違い", fntb, Brushes.Gray, 16, 39)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub

    ''' <summary>
    ''' Panel asking for the next problem, shown after a skip.
    ''' </summary>
    Sub tokikata()
        Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gc As Graphics = Graphics.FromImage(mgc)
        Dim fntb As Font = New Font("Arial", 20.0F)
        gc.FillRectangle(Brushes.Moccasin, 0, 0, 170, 124)
        gc.DrawString("次の問題を", fntb, Brushes.SlateGray, 13, 25)
        gc.DrawString("　クリック", fntb, Brushes.DimGray, 20, 65)
        gc.Dispose()
        fntb.Dispose()
        PictureBox3.Image = mgc
    End Sub
    ''' <summary>
    ''' Pastes the fresh problem into its cell: monsu = 13 gives row 3 and column 2, so the cell
    ''' starts at (240, 120); monsu = 10 gives row 10 of column 1 because a zero remainder is turned
    ''' into 10.
    ''' </summary>
    Sub monde()
        If kirokuhyouji = True Then
            Form62.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Ceiling(monsu / 10)


        Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)

        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = InterpolationMode.HighQualityBicubic
        ' The current record image is redrawn into canvasall first; when Form62 has no image yet,
        ' canvasall is used as it stands.
        If Form62.PictureBox1.Image Is Nothing Then

        Else
            Dim me2 As Bitmap = New Bitmap(Form62.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form62.PictureBox1.Width, Form62.PictureBox1.Height)
            me2.Dispose()
        End If

        ' The problem image is scaled to 200 by 55, leaving gaps between the 240 by 60 cells.
        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()

        Form62.PictureBox1.Image = canvasall
    End Sub
    ''' <summary>
    ''' Same placement as monde but run after grading, so the annotated image overwrites the same
    ''' cell; it then advances monsu, which moves the next problem to the next cell.
    ''' </summary>
    Sub reportmondai()
        If kirokuhyouji = True Then
            Form62.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Ceiling(monsu / 10)
        Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)


        Dim gm As Graphics = Graphics.FromImage(canvasall)
        gm.InterpolationMode = InterpolationMode.HighQualityBicubic

        If Form62.PictureBox1.Image Is Nothing Then

        Else
            Dim me2 As Bitmap = New Bitmap(Form62.PictureBox1.Image)
            gm.DrawImage(me2, 0, 0, Form62.PictureBox1.Width, Form62.PictureBox1.Height)
            me2.Dispose()
        End If

        gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
        gm.Dispose()
        me1.Dispose()

        Form62.PictureBox1.Image = canvasall
        monsu = monsu + 1
    End Sub
    ''' <summary>
    ''' Grades the current answer; Button1 and Button2 are swapped first, so an empty answer has to
    ''' swap them back and set han again to stay gradable.
    ''' </summary>
    Sub kurikaito()
        Button2.Hide()
        Button1.Show()
        Dim me3 As Bitmap = New Bitmap(PictureBox1.Image)
        Dim g2 As Graphics = Graphics.FromImage(me3)
        Dim pen1 As Pen = New Pen(Color.Black, 5)
        Dim fnt2 As Font = New Font("ＭＳ Ｐゴシック", 40.0F)
        Dim fnmoji2 As Font = New Font("Times New Roman", 40.0F, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)

        If uekai = 2 Then
            ' An empty box cannot be converted to a number, so the problem is left open instead of
            ' being graded.
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' A fraction counts only in lowest terms with a denominator other than 1, and its sign
            ' comes from kotafugoa: for -3/2 the minus sign must be selected with 3 over 2, while
            ' 6/4 cannot match the reduced kota1 and kota3.
            If kota1 = TextBox7.Text * kotafugoa And kota3 = TextBox6.Text And TextBox6.Text <> 1 Then
                ' The right part of the problem image is tinted as feedback: light cyan for right,
                ' yellow for wrong.
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                kaitogosei()

                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString()
            Else
                g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString()
                ' When CheckBox1 is ticked, a wrong answer also opens Form63.
                If CheckBox1.Checked = True Then
                    Form63.Show()
                    Form63.Focus()
                End If
            End If
        End If

        If uekai = 3 Then
            ' TextBox5 admits "-" and "." in any position, so text such as "1-" can reach here;
            ' the IsNumeric check keeps the numeric comparisons below from failing on it.
            If TextBox5.Text = "" OrElse Not IsNumeric(TextBox5.Text) Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' Three ways to be right: the integer when the denominator is 1, zero when the answer
            ' is zero, or a decimal equal to syod / syof as a Double, for example 1.5 or 1.50 for
            ' 3/2.
            If TextBox5.Text = kota1 And kota3 = 1 Then
                g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString()
            Else
                If TextBox5.Text = 0 And kota1 = 0 Then
                    g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                    kaitogosei()
                    Button1.Focus()
                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString()
                Else
                    If TextBox5.Text = syod / syof And kota4 = 100 Then
                        g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
                        kaitogosei()
                        Button1.Focus()
                        Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString()
                    Else
                        g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
                        kaitogomati()
                        Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString()
                        If CheckBox1.Checked = True Then
                            Form63.Show()
                            Form63.Focus()
                        End If
                    End If
                End If
            End If
        End If

        ' Percentage of correct answers over problems shown: 2 right out of 3 gives 66.666…;
        ' Label6 is at least 1 here because Button1_Click incremented it.
        Label10.Text = (Integer.Parse(Label8.Text) * 100 / Integer.Parse(Label6.Text)).ToString()
        ' The answer is written on the copy as "x =" followed by the typed value or fraction.
        g2.DrawString("x", fnmoji2, Brushes.Black, 440, 19)
        g2.DrawString("=", fnt2, Brushes.Black, 470, 28)
        If uekai = 3 Then
            g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 500, 28)
        End If
        ' The fraction bar is 27 pixels per digit of the longer part and the shorter part is
        ' centred by half the difference: numerator "12" over "5" draws the bar from 515 to 579
        ' and the 5 at 525.5.
        If uekai = 2 And fukai = 1 Then

            Dim f2d1 As Integer = TextBox7.TextLength
            Dim f2d2 As Integer = TextBox6.TextLength
            g2.DrawLine(pen1, 515, 54, 525 + 27 * Max(f2d1, f2d2), 54)
            If f2d1 > f2d2 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512 + (27 * (f2d1 - f2d2) / 2), 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512 + (27 * (f2d2 - f2d1) / 2), 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512, 50)
            End If

        End If

        ' With a sign, the sign goes at 500 and the whole fraction shifts 30 pixels right.
        If uekai = 2 And fukai = 2 Then
            Dim f2d_1 As Integer = TextBox7.TextLength
            Dim f2d_2 As Integer = TextBox6.TextLength
            g2.DrawString("-", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Max(f2d_1, f2d_2), 54)

            If f2d_1 > f2d_2 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (f2d_1 - f2d_2) / 2), 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (f2d_2 - f2d_1) / 2), 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
            End If

        End If
        If uekai = 2 And fukai = 3 Then
            Dim f2d_1 As Integer = TextBox7.TextLength
            Dim f2d_2 As Integer = TextBox6.TextLength
            g2.DrawString("+", fnt2, Brushes.Black, 500, 28)
            g2.DrawLine(pen1, 545, 54, 555 + 27 * Max(f2d_1, f2d_2), 54)
            If f2d_1 > f2d_2 Then
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + (27 * (f2d_1 - f2d_2) / 2), 50)
            Else
                g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + (27 * (f2d_2 - f2d_1) / 2), 3)
                g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
            End If
        End If
        g2.Dispose()
        pen1.Dispose()
        fnt2.Dispose()
        fnmoji2.Dispose()
        ' The annotated copy becomes the shown image; kaitohan marks the problem graded so
        ' Button1_Click does not advance the slot a second time, and reportmondai stores the image
        ' and advances it.
        PictureBox1.Image = me3
        PictureBox1.BringToFront()
        kaitohan = True
        reportmondai()
    End Sub
    ''' <summary>
    ''' Enter grades a pending answer and otherwise moves focus to Button1; "/" switches entry mode
    ''' with gamen set False, and "*" or Left focuses the box of the current mode.
    ''' </summary>
    Private Sub TextBox3_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then

            If Not han Then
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
            If uekai = 3 Then TextBox5.Focus()
            If uekai = 2 Then TextBox6.Focus()
        End If
        If e.KeyCode = Keys.Left Then
            If uekai = 3 Then TextBox5.Focus()
            If uekai = 2 Then TextBox6.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter grades only while han is set; a second Enter on the same problem moves focus to
    ''' Button1 instead.
    ''' </summary>
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Enter Then

            If Not han Then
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
    ''' Keypad keys in the denominator box: "*" or Up goes to the numerator, "-" selects minus, and
    ''' "+" toggles between "+" and no sign; when a sign is shown the boxes move from 527 to 550 to
    ''' make room for Label1.
    ''' </summary>
    Private Sub TextBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown
        If e.KeyCode = Keys.Enter Then

            If Not han Then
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
        If e.KeyCode = Keys.Add Then
            uekai = 2
            ' The "+" toggle follows kotafugokai, not fukai: after "-", the next "+" gives "+" or
            ' no sign depending on where the last "+" press left the toggle.
            If kotafugokai Then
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
    ''' Same keys for the numerator box, with "*" or Down going back to the denominator.
    ''' </summary>
    Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyDown

        If e.KeyCode = Keys.Enter Then

            If Not han Then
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
            If kotafugokai Then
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
    ''' Cycles the sign 1 → 2 → 3 → 1, that is none, minus, plus, none, moving the boxes to match;
    ''' it does nothing while gamen is False.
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
    ''' Toggles between fraction entry (2) and integer entry (3); the sign button Button4 is shown
    ''' only in fraction entry.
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
    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        ' 押されたキーが 0～9以外で、Backspaceキーでも"-"キーでも"."キーでもなかったら イベントをキャンセルする 
        If (e.KeyChar < Chr(48) OrElse Chr(57) < e.KeyChar) AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "." Then

            e.Handled = True

        End If
    End Sub
    ''' <summary>
    ''' Closing this form also closes the listed forms.
    ''' </summary>
    Private Sub Form61_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed

        Form62.Close()
        Form63.Close()
        Form16.Close()
        Form17.Close()
        Form26.Close()
        Form28.Close()
        Form27.Close()
    End Sub
    ''' <summary>
    ''' Double-clicking the status panel explains the keyboard shortcuts.
    ''' </summary>
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
        MessageBox.Show("カーソルがTextBox内にあるとき" & vbLf & vbLf & "　分数と整数の切替えは，「/」でも切替えができます。" & vbLf & vbLf & "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" & vbLf & vbLf & "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Enter on Button1 grades only while an answer is pending.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown


        If e.KeyCode = Keys.Enter Then
            If han = False Then Exit Sub
            han = False
            kurikaito()
        End If
    End Sub
    ''' <summary>
    ''' Draws one signed fraction term, with an optional letter after it, into mgbb, stamps it onto
    ''' bunvas at (xx, yy) and returns the x just past the term so the next term can follow; fu = 0
    ''' shows no sign, fu = 1 shows one only when negative, and other values also show "+"; moji =
    ''' "0" means no letter.
    ''' </summary>
    Function bun(ByVal xx As Integer, ByVal yy As Integer, ByVal buna As Integer, ByVal bunb As Integer, ByVal fu As Integer, ByVal moji As String) As Integer
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim bunsi As String
        Dim bunbo As String
        Dim fugou As Integer

        bunsi = Abs(buna).ToString()
        bunbo = Abs(bunb).ToString()
        ' The sign comes from the product of numerator and denominator, so zero counts as
        ' positive.
        If buna * bunb >= 0 Then
            fugou = 1
        Else
            fugou = -1
        End If

        Dim fugouhaba, sutiz, bunhaba, tugix As Integer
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

        ' A whole number: a coefficient of 1 is omitted when a letter follows, and written when
        ' there is none.
        If Abs(bunb) = 1 Then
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

            ' A zero numerator is written as a bare "0" with no bar.
            If buna = 0 Then
                gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23)
            Else
                Dim buna1, sabun As Integer
                ' The shorter part is centred by half the width difference: for 7/12, sabun is 15,
                ' the bar runs from 5 to 73 and the returned x is 69.
                sabun = Abs(bunbo.Length - bunsi.Length) * 30 / 2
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
        ' The letter is written after the term and the next x moves on by 30 pixels per character
        ' plus 10.
        If moji = "0" Then
        Else

            If buna = 0 Then

                tugix = tugix + 5
            Else

                gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
                tugix = tugix + (moji.Length * 30) + 10
            End If
        End If

        ggb.DrawImage(mgbb, xx, yy)
        Return tugix
    End Function

    ''' <summary>
    ''' Losing focus sets gamen back to True, so the sign button works again after "/" in TextBox3
    ''' turned it off.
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
