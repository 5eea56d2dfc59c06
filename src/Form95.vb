' Draws the ladder-of-division working for the least common multiple of four whole numbers typed
' into four text boxes, then shows the product in Label1 and on a bitmap placed in PictureBox1.
' Button1_Click runs one fixed sequence of stages. The first stage finds a divisor shared by all
' four values, then one stage runs for each of the four triples and one for each of the six pairs.
' Each stage divides only the values it covers and adds a row of quotients when its divisor is
' above 1. The working values d1 to d4, the row counter ay and the factor string C carry over from
' stage to stage, so the stage order sets both the rows drawn and the factors listed. The KeyPress
' handler limits typing in the four boxes to digits and Backspace.
Imports System.Drawing.Drawing2D
Public Class Form95

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The bitmap is drawn afresh on each click and replaces the PictureBox image only at the
        ' end, so the old picture stays until the new one is complete.
        Dim bmp As New Bitmap(400, 400)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim font1 As New Font("MS UI Gothic", 20)
        Dim font2 As New Font("MS UI Gothic", 12, FontStyle.Bold)
        Dim pen1 As New Pen(Brushes.Black, 3)
        ' N1 to N4 keep the parsed inputs. d1 to d4 are the working values that each stage divides
        ' in place. d0 and d5 to d14 hold the divisor each stage found, or 1 when it found none.
        ' ay counts the rows of quotients below the inputs, and ax is the top pixel of the current
        ' row, always 35 × ay when a row is drawn.
        Dim N1, N2, N3, N4, d1, d2, d3, d4, d0, d5, d6, d7, d8, d9, d10, d11, d12, d13, d14, ax, ay, x, y As Integer
        Dim C As String = ""
        ' y is the width given to each digit at font size 20, and x is the base of the first
        ' column; columns sit 70 pixels apart. Each number starts at its column base minus its
        ' digit count × 14, so the numbers in a column end near the same right edge; 120 in the
        ' first column starts at 150 − 3 × 14 = 108.
        y = 14
        x = 150
        ' The text is converted to Integer. An empty box, or text that is not a number in the
        ' Integer range (the key filter does not stop pasting), leaves the last result shown.
        If Not (Integer.TryParse(TextBox1.Text, N1) And Integer.TryParse(TextBox2.Text, N2) And
            Integer.TryParse(TextBox3.Text, N3) And Integer.TryParse(TextBox4.Text, N4)) Then
            ' Everything created so far is released before leaving, as this bitmap will never be
            ' shown.
            g.Dispose()
            bmp.Dispose()
            font1.Dispose()
            font2.Dispose()
            pen1.Dispose()
            Exit Sub
        End If
        ' A new Bitmap starts transparent, so the white fill gives the picture an opaque
        ' background.
        g.FillRectangle(Brushes.White, 0, 0, 400, 400)
        ax = 0
        ay = 0
        g.DrawString(N1, font1, Brushes.Black, x + 0 - N1.ToString.Length * y, ax) '列
        g.DrawString(N2, font1, Brushes.Black, x + 70 - N2.ToString.Length * y, ax)
        g.DrawString(N3, font1, Brushes.Black, x + 140 - N3.ToString.Length * y, ax)
        g.DrawString(N4, font1, Brushes.Black, x + 210 - N4.ToString.Length * y, ax)
        ' The rule under the top row and the ")" to its left mark the inputs as the first
        ' dividend; later stages draw these marks for the row above each new row of quotients.
        g.DrawLine(pen1, x - 70, ax + 30, x + 240, ax + 30)
        '横線書く
        g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4)
        '最小公倍数の計算
        d1 = N1
        d2 = N2
        d3 = N3
        d4 = N4
        ' Blanks the numbers of the top row, while the rule and bracket lie outside the rectangle.
        ' The first stage redraws the numbers in red when it finds a divisor shared by all four.
        g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
        ' Starting at 1 means the divisions below leave the values unchanged when the loop finds
        ' no divisor.
        d0 = 1
        ' Divisors from 2 up to the largest current value are tried in ascending order, so the
        ' last hit is the group's GCD. The bound is worked out once, before the loop starts.
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            ' The test uses N1 to N4, which still equal d1 to d4 here. A zero input is divisible
            ' by every i, so it never blocks a stage. With all four inputs zero the bound is 0 and
            ' the loop does not run.
            If N1 Mod i = 0 And N2 Mod i = 0 And N3 Mod i = 0 And N4 Mod i = 0 Then
                d0 = i
                ' Each hit repaints the current row with the sharing columns coloured. Hits come
                ' in ascending order, so the colouring left on screen is the one for the largest
                ' divisor.
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Red, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Red, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Red, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Red, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        ' The stage divisor divides each of its values exactly, so the Double quotient from /
        ' converts back to Integer with no rounding. For inputs 4, 6, 8 and 10 the loop ends with
        ' d0 = 2, and the values become 2, 3, 4 and 5.
        d1 = N1 / d0
        d2 = N2 / d0
        d3 = N3 / d0
        d4 = N4 / d0
        ' A row is added only when the stage found a divisor above 1, so a stage that finds
        ' nothing adds nothing to the picture or to C.
        If Not d0 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            ' The divisor goes 31 pixels up, beside the row it divided. The rule and bracket for
            ' that top row were drawn before the loop, which is why only this first stage draws
            ' neither.
            g.DrawString(d0, font1, Brushes.Red, x - 80 - d0.ToString.Length * y, ax - 31)
            ' ay equals 1 only for the first row added. The first divisor found therefore starts
            ' C, and each later divisor is appended after "×".
            If ay = 1 Then
                C = d0.ToString
            End If
        End If
        '1つ目が終わり
        d5 = 1
        ' The bound is taken from the values already divided, so later stages try fewer
        ' candidates. The work per stage still grows with the largest value, up to about two
        ' billion Mod tests for inputs near the Integer maximum.
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d1 Mod i = 0 And d2 Mod i = 0 And d3 Mod i = 0 Then
                d5 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Green, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Green, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Green, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        ' After this step d1, d2 and d3 share no divisor, but two of them may still
        ' share one. The pair stages handle that.
        d1 = d1 / d5
        d2 = d2 / d5
        d3 = d3 / d5
        If Not d5 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            ' From the second row on, the rule and ")" are drawn 35 pixels up, under and beside
            ' the row that this stage divided.
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d5, font1, Brushes.Green, x - 80 - d5.ToString.Length * y, ax - 31)
            ' The Else branch covers the case where an earlier stage has already started C.
            If ay = 1 Then
                C = d5.ToString
            Else
                C = C + "×" + d5.ToString
            End If
        End If
        '2つ目が終わり
        d6 = 1
        ' Same pattern as the previous stage, over columns 1, 2 and 4, with column 3 passed
        ' through unchanged.
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d1 Mod i = 0 And d2 Mod i = 0 And d4 Mod i = 0 Then
                d6 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Green, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Green, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Green, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d1 = d1 / d6
        d2 = d2 / d6
        d4 = d4 / d6
        If Not d6 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d6, font1, Brushes.Green, x - 80 - d6.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d6.ToString
            Else
                C = C + "×" + d6.ToString
            End If
        End If
        '3つめが終わり
        d7 = 1
        ' Over columns 1, 3 and 4, with column 2 passed through unchanged.
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d1 Mod i = 0 And d3 Mod i = 0 And d4 Mod i = 0 Then
                d7 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Green, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Green, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Green, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d1 = d1 / d7
        d3 = d3 / d7
        d4 = d4 / d7
        If Not d7 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d7, font1, Brushes.Green, x - 80 - d7.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d7.ToString
            Else
                C = C + "×" + d7.ToString
            End If
        End If
        '4つめが終わり
        d8 = 1
        ' Over columns 2, 3 and 4, with column 1 passed through unchanged.
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d3 Mod i = 0 And d2 Mod i = 0 And d4 Mod i = 0 Then
                d8 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Green, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Green, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Green, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d3 = d3 / d8
        d2 = d2 / d8
        d4 = d4 / d8
        If Not d8 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d8, font1, Brushes.Green, x - 80 - d8.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d8.ToString
            Else
                C = C + "×" + d8.ToString
            End If
        End If
        '5つめが終わり
        d9 = 1
        ' Only d1 and d2 are tested, but the bound still spans all four values.
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d1 Mod i = 0 And d2 Mod i = 0 Then
                d9 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Fuchsia, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Fuchsia, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d1 = d1 / d9
        d2 = d2 / d9
        If Not d9 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d9, font1, Brushes.Fuchsia, x - 80 - d9.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d9.ToString
            Else
                C = C + "×" + d9.ToString
            End If
        End If
        '6つめが終わり
        d10 = 1
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d3 Mod i = 0 And d4 Mod i = 0 Then
                d10 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Fuchsia, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Fuchsia, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d3 = d3 / d10
        d4 = d4 / d10
        If Not d10 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d10, font1, Brushes.Fuchsia, x - 80 - d10.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d10.ToString
            Else
                C = C + "×" + d10.ToString
            End If
        End If
        '7つめが終わり
        d11 = 1
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d2 Mod i = 0 And d4 Mod i = 0 Then
                d11 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Fuchsia, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Fuchsia, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d2 = d2 / d11
        d4 = d4 / d11
        If Not d11 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d11, font1, Brushes.Fuchsia, x - 80 - d11.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d11.ToString
            Else
                C = C + "×" + d11.ToString
            End If
        End If
        '8つめが終わり
        d12 = 1
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d1 Mod i = 0 And d4 Mod i = 0 Then
                d12 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Fuchsia, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Fuchsia, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d1 = d1 / d12
        d4 = d4 / d12
        If Not d12 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d12, font1, Brushes.Fuchsia, x - 80 - d12.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d12.ToString
            Else
                C = C + "×" + d12.ToString
            End If
        End If
        '9つめが終わり
        d13 = 1
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d1 Mod i = 0 And d3 Mod i = 0 Then
                d13 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Fuchsia, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Fuchsia, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d1 = d1 / d13
        d3 = d3 / d13
        If Not d13 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d13, font1, Brushes.Fuchsia, x - 80 - d13.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d13.ToString
            Else
                C = C + "×" + d13.ToString
            End If
        End If
        '10こめが終わり
        d14 = 1
        For i = 2 To Math.Max(Math.Max(d1, d2), Math.Max(d3, d4))
            If d2 Mod i = 0 And d3 Mod i = 0 Then
                d14 = i
                ax = 35 * ay
                g.FillRectangle(Brushes.White, x - 60, ax, 340, 28 + ax)
                g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
                g.DrawString(d2, font1, Brushes.Fuchsia, x + 70 - d2.ToString.Length * y, ax)
                g.DrawString(d3, font1, Brushes.Fuchsia, x + 140 - d3.ToString.Length * y, ax)
                g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            End If
        Next
        d2 = d2 / d14
        d3 = d3 / d14
        If Not d14 = 1 Then
            ay = ay + 1
            ax = 35 * ay
            g.DrawString(d1, font1, Brushes.Black, x + 0 - d1.ToString.Length * y, ax)
            g.DrawString(d2, font1, Brushes.Black, x + 70 - d2.ToString.Length * y, ax)
            g.DrawString(d3, font1, Brushes.Black, x + 140 - d3.ToString.Length * y, ax)
            g.DrawString(d4, font1, Brushes.Black, x + 210 - d4.ToString.Length * y, ax)
            g.DrawLine(pen1, x - 70, ax + 30 - 35, x + 240, ax + 30 - 35)
            '横線書く
            g.DrawString(")", font1, Brushes.Black, x - 74, ax + 4 - 35)

            g.DrawString(d14, font1, Brushes.Fuchsia, x - 80 - d14.ToString.Length * y, ax - 31)
            If ay = 1 Then
                C = d14.ToString
            Else
                C = C + "×" + d14.ToString
            End If
        End If
        '11こめが終わり
        g.DrawString("4つの数の公約数は，赤色", font2, Brushes.Red, 50, 240)
        g.DrawString("3つの数の公約数は，緑色", font2, Brushes.Green, 50, 265)
        g.DrawString("2つの数の公約数は，紫色", font2, Brushes.Fuchsia, 50, 290)
        '下の説明
        ' C is still empty when no stage found a divisor, and then takes no leading "×".
        C = C + If(C = "", "", "×") + d1.ToString + "×" + d2.ToString + "×" + d3.ToString + "×" + d4.ToString
        ' The product is worked out in BigInteger, as the LCM of four Integers can pass even the
        ' Long range. C has just had the four leftover quotients appended, so it lists every
        ' factor multiplied here.
        Label1.Text = (New System.Numerics.BigInteger(d0) * d5 * d6 * d7 * d8 * d9 * d10 * d11 * d12 * d13 * d14 * d1 * d2 * d3 * d4).ToString
        ' For 4, 6, 8 and 10, only the first stage (2) and the pair stage over columns 1 and 3 (2)
        ' find a divisor. The leftovers are 1, 3, 2 and 5, so this line reads 2×2×1×3×2×5=120.
        g.DrawString(C + "=" + Label1.Text, font1, Brushes.Black, 0, 320)
        g.DrawString("最小公倍数は　" + Label1.Text, font1, Brushes.Red, 80, 370)
        ' The Graphics object, fonts and pen are released once drawing is done. bmp is kept
        ' because it becomes the displayed image.
        g.Dispose()
        font1.Dispose()
        font2.Dispose()
        pen1.Dispose()
        'bmpをPictureBoxのImageプロパティに設定する
        ' The bitmap shown before is drawn on by nothing else, so it is released here.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = bmp
    End Sub

    ''' <summary>
    ''' One handler serves all four boxes. Digits and Backspace pass, and any other typed character
    ''' is cancelled, which keeps minus signs, spaces and decimal points out of typed input.
    ''' </summary>
    Private Sub TextBox_KeyPress(sender As Object,
    e As KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox2.KeyPress, TextBox3.KeyPress, TextBox4.KeyPress

        '押されたキーが 0～9でない場合は、イベントをキャンセルする
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
            e.KeyChar <> ControlChars.Back Then
            ' Setting Handled stops the character from reaching the box, so the text is left as it
            ' was.
            e.Handled = True
        End If
    End Sub
End Class
