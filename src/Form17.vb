' Lets pieces PictureBox6 to PictureBox26 be picked up by click, carried with the mouse and
' dropped onto fixed left or right slots by resting over PictureBox4 or PictureBox5, then weighs
' the two sides on Button1. Counting, tilting and restoring all compare each piece's exact Left
' and Top with hard-coded slot coordinates, so keisan, hanteigo, tyousa, both drop handlers and
' the demonstrations must use the same numbers. tyousa shifts pieces to show which side is heavier
' and writes an equation when the sums match. Five buttons script the same steps with Wait pauses
' and typed sentences; once all read 確認済, Form27 is shown.
Partial Public Class Form17
    ''' <summary>
    ''' Held flags, one per piece: f1han to f6han for PictureBox6 to PictureBox11, en1han to en6han
    ''' for 12 to 17, dr1han to dr6han for 18 to 23, yu1han to yu3han for 24 to 26. A click sets a
    ''' flag, and a double-click or a drop over PictureBox4 or PictureBox5 clears it. While a flag
    ''' is set, the form's MouseMove keeps that piece at the cursor. Several flags can be set at
    ''' once, and those pieces then move together.
    ''' </summary>
    Private f1han, f2han, f3han, f4han, f5han, f6han,
en1han, en2han, en3han, en4han, en5han, en6han,
dr1han, dr2han, dr3han, dr4han, dr5han, dr6han,
yu1han, yu2han, yu3han As Boolean
    ''' <summary>
    ''' Sentence handed to hyouji. Each demonstration leaves its final rule sentence here, so that
    ''' Button4 can type it into Label7.
    ''' </summary>
    Dim sn As String
    ''' <summary>
    ''' Set True at the end of tyousa and never set False in this class. After the first judgment,
    ''' each later tyousa therefore begins with hanteigo, which puts shifted pieces back on their
    ''' slots before counting.
    ''' </summary>
    Dim hantei As Boolean
    ''' <summary>
    ''' ti is the delay factor read from TextBox1 and scales every pause. The other eight are
    ''' per-side counts written by keisan, where suffix 1 means the left slots and 2 the right ones:
    ''' fun1 counts PictureBox6 to 11 on the left, and yuro2 counts PictureBox24 to 26 on the right.
    ''' </summary>
    Dim ti, fun1, en1, doru1, yuro1, fun2, en2, doru2, yuro2 As Integer
    ''' <summary>
    ''' True while Wait runs, in a demonstration or while Button4 types its sentence. The
    ''' demonstration and reset buttons then do nothing, and a close only hides the form.
    ''' </summary>
    Dim matu As Boolean
    ''' <summary>
    ''' timeGetTime from winmm.dll returns the system time in milliseconds as an unsigned 32-bit
    ''' count. Wait uses only the difference between two readings.
    ''' </summary>
    Declare Function timeGetTime Lib "winmm.dll" () As UInteger
    ''' <summary>
    ''' Busy-waits for waittime milliseconds as measured by timeGetTime. Application.DoEvents keeps
    ''' the form painting between steps, and it also lets clicks and drags run in the middle of a
    ''' demonstration; matu keeps another demonstration or a reset from running then. Once the form
    ''' is hidden by a close, each wait ends at once.
    ''' </summary>
    Private Sub Wait(ByVal waittime As Long)
        Dim tm As Long
        tm = timeGetTime()
        matu = True
        ' Example: Wait(1100), which the demonstrations pass when ti is 5, spins until 1100 ms
        ' have passed. With ti 0 the typing steps pass 0, the loop ends on its first test, and the
        ' text appears at once.
        Do While timeGetTime() - tm < waittime And Visible
            Application.DoEvents()
        Loop
        ' matu is cleared only when the loop ends. No DoEvents runs between two back-to-back Wait
        ' calls, so the buttons that test matu stay shut for the whole of a scripted run.
        matu = False
    End Sub
    ''' <summary>
    ''' Types ss into lab one character more per step, pausing ti * 20 ms after each, then holds the
    ''' whole text for ti * 100 ms. Example: ti 5 and a 10-character sentence take 10 × 100 + 500 =
    ''' 1500 ms. All pauses go through Wait, so this also sets matu and yields to events.
    ''' </summary>
    Private Sub hyouji(ss As String, lab As Label)
        ' ti is a field, so re-reading the box here also changes the delay used by the caller's
        ' later Wait calls. The key filter lets the box be emptied, which Val reads as 0.
        ti = Val(TextBox1.Text)
        Dim j As Integer
        ' An empty ss skips the loop and leaves lab unchanged, so only the closing pause runs.
        For j = 1 To ss.Length
            ' Left(ss, j) is the first j characters, so lab.Text grows from one character to the
            ' whole of ss.
            lab.Text = Microsoft.VisualBasic.Left(ss, j)
            Wait(ti * 20)
        Next
        Wait(ti * 100)
    End Sub
    ''' <summary>
    ''' Moves every held piece so that its top-left corner sits at the cursor point the form reports
    ''' in its client coordinates, and brings that piece in front of the other controls each time.
    ''' Only the flags decide which pieces move. Nothing here snaps to a slot, so a carried piece is
    ''' not counted until a drop handler places it exactly.
    ''' </summary>
    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If f1han Then
            PictureBox6.BringToFront()
            PictureBox6.Top = e.Y
            PictureBox6.Left = e.X
        End If
        If f2han Then
            PictureBox7.BringToFront()
            PictureBox7.Top = e.Y
            PictureBox7.Left = e.X
        End If
        If f3han Then
            PictureBox8.BringToFront()
            PictureBox8.Top = e.Y
            PictureBox8.Left = e.X
        End If
        If f4han Then
            PictureBox9.BringToFront()
            PictureBox9.Top = e.Y
            PictureBox9.Left = e.X
        End If
        If f5han Then
            PictureBox10.BringToFront()
            PictureBox10.Top = e.Y
            PictureBox10.Left = e.X
        End If
        If f6han Then
            PictureBox11.BringToFront()
            PictureBox11.Top = e.Y
            PictureBox11.Left = e.X
        End If
        ' en1han to en6han steer PictureBox12 to PictureBox17 in order. The same one-to-one order
        ' holds for dr (PictureBox18 to 23) and yu (PictureBox24 to 26).
        If en1han Then
            PictureBox12.BringToFront()
            PictureBox12.Top = e.Y
            PictureBox12.Left = e.X
        End If
        If en2han Then
            PictureBox13.BringToFront()
            PictureBox13.Top = e.Y
            PictureBox13.Left = e.X
        End If
        If en3han Then
            PictureBox14.BringToFront()
            PictureBox14.Top = e.Y
            PictureBox14.Left = e.X
        End If
        If en4han Then
            PictureBox15.BringToFront()
            PictureBox15.Top = e.Y
            PictureBox15.Left = e.X
        End If
        If en5han Then
            PictureBox16.BringToFront()
            PictureBox16.Top = e.Y
            PictureBox16.Left = e.X
        End If
        If en6han Then
            PictureBox17.BringToFront()
            PictureBox17.Top = e.Y
            PictureBox17.Left = e.X
        End If
        If dr1han Then
            PictureBox18.BringToFront()
            PictureBox18.Top = e.Y
            PictureBox18.Left = e.X
        End If
        If dr2han Then
            PictureBox19.BringToFront()
            PictureBox19.Top = e.Y
            PictureBox19.Left = e.X
        End If
        If dr3han Then
            PictureBox20.BringToFront()
            PictureBox20.Top = e.Y
            PictureBox20.Left = e.X
        End If
        If dr4han Then
            PictureBox21.BringToFront()
            PictureBox21.Top = e.Y
            PictureBox21.Left = e.X
        End If
        If dr5han Then
            PictureBox22.BringToFront()
            PictureBox22.Top = e.Y
            PictureBox22.Left = e.X
        End If
        If dr6han Then
            PictureBox23.BringToFront()
            PictureBox23.Top = e.Y
            PictureBox23.Left = e.X
        End If
        If yu1han Then
            PictureBox24.BringToFront()
            PictureBox24.Top = e.Y
            PictureBox24.Left = e.X
        End If
        If yu2han Then
            PictureBox25.BringToFront()
            PictureBox25.Top = e.Y
            PictureBox25.Left = e.X
        End If
        If yu3han Then
            PictureBox26.BringToFront()
            PictureBox26.Top = e.Y
            PictureBox26.Left = e.X
        End If
    End Sub

    ''' <summary>
    ''' A single click picks the piece up. The dragging happens in the form's MouseMove, and the
    ''' flag stays set until a double-click or a drop over PictureBox4 or PictureBox5 clears it.
    ''' </summary>
    Private Sub PictureBox6_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseClick
        f1han = True
    End Sub

    Private Sub PictureBox7_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox7.MouseClick
        f2han = True
    End Sub

    Private Sub PictureBox8_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox8.MouseClick
        f3han = True
    End Sub

    Private Sub PictureBox9_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox9.MouseClick
        f4han = True
    End Sub

    Private Sub PictureBox10_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox10.MouseClick
        f5han = True
    End Sub

    Private Sub PictureBox11_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox11.MouseClick
        f6han = True
    End Sub

    Private Sub PictureBox12_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox12.MouseClick
        en1han = True
    End Sub

    Private Sub PictureBox13_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox13.MouseClick
        en2han = True
    End Sub

    Private Sub PictureBox14_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox14.MouseClick
        en3han = True
    End Sub

    Private Sub PictureBox15_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox15.MouseClick
        en4han = True
    End Sub

    Private Sub PictureBox16_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox16.MouseClick
        en5han = True
    End Sub

    Private Sub PictureBox17_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox17.MouseClick
        en6han = True
    End Sub

    Private Sub PictureBox18_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox18.MouseClick
        dr1han = True
    End Sub

    Private Sub PictureBox19_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox19.MouseClick
        dr2han = True
    End Sub

    Private Sub PictureBox20_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox20.MouseClick
        dr3han = True
    End Sub

    Private Sub PictureBox21_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox21.MouseClick
        dr4han = True
    End Sub

    Private Sub PictureBox22_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox22.MouseClick
        dr5han = True
    End Sub

    Private Sub PictureBox23_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox23.MouseClick
        dr6han = True
    End Sub

    Private Sub PictureBox24_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox24.MouseClick
        yu1han = True
    End Sub

    Private Sub PictureBox25_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox25.MouseClick
        yu2han = True
    End Sub

    Private Sub PictureBox26_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox26.MouseClick
        yu3han = True
    End Sub

    ''' <summary>
    ''' A double-click puts the piece down where it is: the first click of the pair raises
    ''' MouseClick and sets f1han, then this handler clears it. The piece keeps its current
    ''' coordinates, so keisan counts it only if they match a slot exactly.
    ''' </summary>
    Private Sub PictureBox6_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseDoubleClick
        f1han = False
    End Sub

    Private Sub PictureBox7_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox7.MouseDoubleClick
        f2han = False
    End Sub

    Private Sub PictureBox8_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox8.MouseDoubleClick
        f3han = False
    End Sub

    Private Sub PictureBox9_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox9.MouseDoubleClick
        f4han = False
    End Sub

    Private Sub PictureBox10_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox10.MouseDoubleClick
        f5han = False
    End Sub

    Private Sub PictureBox11_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox11.MouseDoubleClick
        f6han = False
    End Sub

    Private Sub PictureBox12_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox12.MouseDoubleClick
        en1han = False
    End Sub

    Private Sub PictureBox13_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox13.MouseDoubleClick
        en2han = False
    End Sub

    Private Sub PictureBox14_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox14.MouseDoubleClick
        en3han = False
    End Sub

    Private Sub PictureBox15_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox15.MouseDoubleClick
        en4han = False
    End Sub

    Private Sub PictureBox16_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox16.MouseDoubleClick
        en5han = False
    End Sub

    Private Sub PictureBox17_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox17.MouseDoubleClick
        en6han = False
    End Sub

    Private Sub PictureBox18_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox18.MouseDoubleClick
        dr1han = False
    End Sub

    Private Sub PictureBox19_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox19.MouseDoubleClick
        dr2han = False
    End Sub

    Private Sub PictureBox20_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox20.MouseDoubleClick
        dr3han = False
    End Sub

    Private Sub PictureBox21_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox21.MouseDoubleClick
        dr4han = False
    End Sub

    Private Sub PictureBox22_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox22.MouseDoubleClick
        dr5han = False
    End Sub

    Private Sub PictureBox23_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox23.MouseDoubleClick
        dr6han = False
    End Sub

    Private Sub PictureBox24_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox24.MouseDoubleClick
        yu1han = False
    End Sub

    Private Sub PictureBox25_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox25.MouseDoubleClick
        yu2han = False
    End Sub

    ''' <summary>
    ''' Resets the exercise: syokiti clears the pieces and texts, Button1 returns to its unjudged
    ''' look, and PictureBox2 comes forward. Renaming Button3 and Button5 to Button8 back from 確認済
    ''' undoes the state that Button_TextChanged tests, so all five demonstrations must run again
    ''' for that test to pass. Held flags are left as they are, so a piece still being carried keeps
    ''' following the cursor.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If matu Then Exit Sub
        syokiti()
        Button1.Text = "判定前"
        Button1.BackColor = Color.Yellow
        PictureBox2.BringToFront()
        Button3.Text = "性質1"
        Button5.Text = "性質2"
        Button6.Text = "性質3"
        Button7.Text = "性質4"
        Button8.Text = "性質5"
    End Sub

    Private Sub PictureBox26_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox26.MouseDoubleClick
        yu3han = False
    End Sub

    ''' <summary>
    ''' Drops every held piece into its fixed left-side slot when the mouse rests over PictureBox4,
    ''' clearing each flag as its piece lands. These slots are the exact coordinates that keisan
    ''' counts as left (fun1, en1, doru1, yuro1), that hanteigo restores to and that tyousa shifts.
    ''' Changing one here means changing it in all three methods and in the demonstrations.
    ''' </summary>
    Private Sub PictureBox4_MouseHover(sender As Object, e As EventArgs) Handles PictureBox4.MouseHover
        ' Resting here with nothing held drops nothing, so the judgment and the texts stay.
        If Not (f1han Or f2han Or f3han Or f4han Or f5han Or f6han Or en1han Or en2han Or en3han Or en4han Or en5han Or en6han Or
            dr1han Or dr2han Or dr3han Or dr4han Or dr5han Or dr6han Or yu1han Or yu2han Or yu3han) Then Exit Sub
        ' fun pieces line up at Top 227, from Left 296 to 346 in steps of 10, with PictureBox6
        ' leftmost.
        If f1han Then
            f1han = False
            PictureBox6.Left = 296
            PictureBox6.Top = 227
        End If
        If f2han Then
            f2han = False
            PictureBox7.Left = 306
            PictureBox7.Top = 227
        End If
        If f3han Then
            f3han = False
            PictureBox8.Left = 316
            PictureBox8.Top = 227
        End If
        If f4han Then
            f4han = False
            PictureBox9.Left = 326
            PictureBox9.Top = 227
        End If
        If f5han Then
            f5han = False
            PictureBox10.Left = 336
            PictureBox10.Top = 227
        End If
        If f6han Then
            f6han = False
            PictureBox11.Left = 346
            PictureBox11.Top = 227
        End If
        ' en pieces take two rows: PictureBox12 to 14 at Top 205 (Left 356, 336, 316), and
        ' PictureBox15 to 17 at Top 195 (Left 346, 326, 306).
        If en1han Then
            en1han = False
            PictureBox12.Left = 356
            PictureBox12.Top = 205
        End If
        If en2han Then
            en2han = False
            PictureBox13.Left = 336
            PictureBox13.Top = 205
        End If
        If en3han Then
            en3han = False
            PictureBox14.Left = 316
            PictureBox14.Top = 205
        End If
        If en4han Then
            en4han = False
            PictureBox15.Left = 346
            PictureBox15.Top = 195
        End If
        If en5han Then
            en5han = False
            PictureBox16.Left = 326
            PictureBox16.Top = 195
        End If
        If en6han Then
            en6han = False
            PictureBox17.Left = 306
            PictureBox17.Top = 195
        End If

        ' dr pieces: PictureBox18 to 20 at Top 205 (Left 296, 316, 336), and PictureBox21 to 23 at
        ' Top 195 (Left 306, 326, 346).
        If dr1han Then
            dr1han = False
            PictureBox18.Left = 296
            PictureBox18.Top = 205
        End If
        If dr2han Then
            dr2han = False
            PictureBox19.Left = 316
            PictureBox19.Top = 205
        End If
        If dr3han Then
            dr3han = False
            PictureBox20.Left = 336
            PictureBox20.Top = 205
        End If
        If dr4han Then
            dr4han = False
            PictureBox21.Left = 306
            PictureBox21.Top = 195
        End If
        If dr5han Then
            dr5han = False
            PictureBox22.Left = 326
            PictureBox22.Top = 195
        End If
        If dr6han Then
            dr6han = False
            PictureBox23.Left = 346
            PictureBox23.Top = 195
        End If
        ' yu pieces sit highest, at Top 165 with Left 286, 306 and 326.
        If yu1han Then
            yu1han = False
            PictureBox24.Left = 286
            PictureBox24.Top = 165
        End If
        If yu2han Then
            yu2han = False
            PictureBox25.Left = 306
            PictureBox25.Top = 165
        End If
        If yu3han Then
            yu3han = False
            PictureBox26.Left = 326
            PictureBox26.Top = 165
        End If
        ' Bringing PictureBox26 forward first and PictureBox6 last leaves lower-numbered pieces on
        ' top, so the fun pieces cover the others. The pictures are looked up by name in the
        ' form's Controls, so each of PictureBox6 to PictureBox26 must be a direct child of the
        ' form.
        For i = 26 To 6 Step -1
            Dim p1 As Control = Me.Controls("PictureBox" & i)
            p1.BringToFront()
        Next
        ' hanteigo must come before keisan: if an earlier judgment shifted pieces off their slots,
        ' counting first would miss them. hanteigo also hides Button4 and clears Label4, Label6
        ' and Label7, so any drop wipes the previous result text.
        hanteigo()
        keisan()
        ' The shown result no longer matches the pieces, so Button1 goes back to 判定前 on yellow
        ' until tyousa runs again.
        Button1.Text = "判定前"
        Button1.BackColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' Mirror of PictureBox4's handler for the right side: held pieces land in the slots that
    ''' keisan counts into fun2, en2, doru2 and yuro2. The rows are not laid out as on the left (en
    ''' PictureBox15 to 17 sit at Top 215 here but at 195 on the left), so copy coordinates per
    ''' side.
    ''' </summary>
    Private Sub PictureBox5_MouseHover(sender As Object, e As EventArgs) Handles PictureBox5.MouseHover
        ' Resting here with nothing held drops nothing, so the judgment and the texts stay.
        If Not (f1han Or f2han Or f3han Or f4han Or f5han Or f6han Or en1han Or en2han Or en3han Or en4han Or en5han Or en6han Or
            dr1han Or dr2han Or dr3han Or dr4han Or dr5han Or dr6han Or yu1han Or yu2han Or yu3han) Then Exit Sub
        ' fun pieces at Top 227, from Left 553 down to 503 in steps of 10, with PictureBox6
        ' rightmost.
        If f1han Then
            f1han = False
            PictureBox6.Left = 553
            PictureBox6.Top = 227
        End If
        If f2han Then
            f2han = False
            PictureBox7.Left = 543
            PictureBox7.Top = 227
        End If
        If f3han Then
            f3han = False
            PictureBox8.Left = 533
            PictureBox8.Top = 227
        End If
        If f4han Then
            f4han = False
            PictureBox9.Left = 523
            PictureBox9.Top = 227
        End If
        If f5han Then
            f5han = False
            PictureBox10.Left = 513
            PictureBox10.Top = 227
        End If
        If f6han Then
            f6han = False
            PictureBox11.Left = 503
            PictureBox11.Top = 227
        End If
        ' en pieces: PictureBox12 to 14 at Top 205 (Left 540, 520, 500), and PictureBox15 to 17
        ' below them at Top 215 (Left 530, 510, 490).
        If en1han Then
            en1han = False
            PictureBox12.Left = 540
            PictureBox12.Top = 205
        End If
        If en2han Then
            en2han = False
            PictureBox13.Left = 520
            PictureBox13.Top = 205
        End If
        If en3han Then
            en3han = False
            PictureBox14.Left = 500
            PictureBox14.Top = 205
        End If
        If en4han Then
            en4han = False
            PictureBox15.Left = 530
            PictureBox15.Top = 215
        End If
        If en5han Then
            en5han = False
            PictureBox16.Left = 510
            PictureBox16.Top = 215
        End If
        If en6han Then
            en6han = False
            PictureBox17.Left = 490
            PictureBox17.Top = 215
        End If

        ' dr pieces: PictureBox18 to 20 at Top 205 (Left 493, 513, 533), and PictureBox21 to 23 at
        ' Top 195 (Left 543, 523, 503).
        If dr1han Then
            dr1han = False
            PictureBox18.Left = 493
            PictureBox18.Top = 205
        End If
        If dr2han Then
            dr2han = False
            PictureBox19.Left = 513
            PictureBox19.Top = 205
        End If
        If dr3han Then
            dr3han = False
            PictureBox20.Left = 533
            PictureBox20.Top = 205
        End If
        If dr4han Then
            dr4han = False
            PictureBox21.Left = 543
            PictureBox21.Top = 195
        End If
        If dr5han Then
            dr5han = False
            PictureBox22.Left = 523
            PictureBox22.Top = 195
        End If
        If dr6han Then
            dr6han = False
            PictureBox23.Left = 503
            PictureBox23.Top = 195
        End If
        ' yu pieces at Top 165, with Left 512, 492 and 472.
        If yu1han Then
            yu1han = False
            PictureBox24.Left = 512
            PictureBox24.Top = 165
        End If
        If yu2han Then
            yu2han = False
            PictureBox25.Left = 492
            PictureBox25.Top = 165
        End If
        If yu3han Then
            yu3han = False
            PictureBox26.Left = 472
            PictureBox26.Top = 165
        End If
        For i = 26 To 6 Step -1
            Dim p1 As Control = Me.Controls("PictureBox" & i)
            p1.BringToFront()
        Next
        hanteigo()
        keisan()
        Button1.Text = "判定前"
        Button1.BackColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' Recounts both sides from scratch by exact slot match and writes the totals to Label1 (left)
    ''' and Label2 (right). A piece is not counted if it is off its slot by any amount, parked at
    ''' (800, 58), or shifted by tyousa's tilt. That is why callers run hanteigo first once a
    ''' judgment has been made. Counts per side range from 0 to 6 for fun, en and doru, and from 0
    ''' to 3 for yuro.
    ''' </summary>
    Sub keisan()
        ' Zeroing first makes the method repeatable, since the checks below only ever add.
        fun1 = 0
        fun2 = 0
        en1 = 0
        en2 = 0
        doru1 = 0
        doru2 = 0
        yuro1 = 0
        yuro2 = 0
        ' Right side first (suffix 2), using the same coordinates as PictureBox5's drop handler.
        If PictureBox6.Left = 553 And PictureBox6.Top = 227 Then
            fun2 = fun2 + 1
        End If
        If PictureBox7.Left = 543 And PictureBox7.Top = 227 Then
            fun2 = fun2 + 1
        End If
        If PictureBox8.Left = 533 And PictureBox8.Top = 227 Then
            fun2 = fun2 + 1
        End If
        If PictureBox9.Left = 523 And PictureBox9.Top = 227 Then
            fun2 = fun2 + 1
        End If
        If PictureBox10.Left = 513 And PictureBox10.Top = 227 Then
            fun2 = fun2 + 1
        End If
        If PictureBox11.Left = 503 And PictureBox11.Top = 227 Then
            fun2 = fun2 + 1
        End If

        If PictureBox12.Left = 540 And PictureBox12.Top = 205 Then
            en2 = en2 + 1
        End If
        If PictureBox13.Left = 520 And PictureBox13.Top = 205 Then
            en2 = en2 + 1
        End If
        If PictureBox14.Left = 500 And PictureBox14.Top = 205 Then
            en2 = en2 + 1
        End If
        If PictureBox15.Left = 530 And PictureBox15.Top = 215 Then
            en2 = en2 + 1
        End If
        If PictureBox16.Left = 510 And PictureBox16.Top = 215 Then
            en2 = en2 + 1
        End If
        If PictureBox17.Left = 490 And PictureBox17.Top = 215 Then
            en2 = en2 + 1
        End If

        If PictureBox18.Left = 493 And PictureBox18.Top = 205 Then
            doru2 = doru2 + 1
        End If
        If PictureBox19.Left = 513 And PictureBox19.Top = 205 Then
            doru2 = doru2 + 1
        End If
        If PictureBox20.Left = 533 And PictureBox20.Top = 205 Then
            doru2 = doru2 + 1
        End If
        If PictureBox21.Left = 543 And PictureBox21.Top = 195 Then
            doru2 = doru2 + 1
        End If
        If PictureBox22.Left = 523 And PictureBox22.Top = 195 Then
            doru2 = doru2 + 1
        End If
        If PictureBox23.Left = 503 And PictureBox23.Top = 195 Then
            doru2 = doru2 + 1
        End If


        If PictureBox24.Left = 512 And PictureBox24.Top = 165 Then
            yuro2 = yuro2 + 1
        End If
        If PictureBox25.Left = 492 And PictureBox25.Top = 165 Then
            yuro2 = yuro2 + 1
        End If
        If PictureBox26.Left = 472 And PictureBox26.Top = 165 Then
            yuro2 = yuro2 + 1
        End If


        ' Left side (suffix 1), matching PictureBox4's drop handler.
        If PictureBox6.Left = 296 And PictureBox6.Top = 227 Then
            fun1 = fun1 + 1
        End If
        If PictureBox7.Left = 306 And PictureBox7.Top = 227 Then
            fun1 = fun1 + 1
        End If
        If PictureBox8.Left = 316 And PictureBox8.Top = 227 Then
            fun1 = fun1 + 1
        End If
        If PictureBox9.Left = 326 And PictureBox9.Top = 227 Then
            fun1 = fun1 + 1
        End If
        If PictureBox10.Left = 336 And PictureBox10.Top = 227 Then
            fun1 = fun1 + 1
        End If
        If PictureBox11.Left = 346 And PictureBox11.Top = 227 Then
            fun1 = fun1 + 1
        End If


        If PictureBox12.Left = 356 And PictureBox12.Top = 205 Then
            en1 = en1 + 1
        End If
        If PictureBox13.Left = 336 And PictureBox13.Top = 205 Then
            en1 = en1 + 1
        End If
        If PictureBox14.Left = 316 And PictureBox14.Top = 205 Then
            en1 = en1 + 1
        End If
        If PictureBox15.Left = 346 And PictureBox15.Top = 195 Then
            en1 = en1 + 1
        End If
        If PictureBox16.Left = 326 And PictureBox16.Top = 195 Then
            en1 = en1 + 1
        End If
        If PictureBox17.Left = 306 And PictureBox17.Top = 195 Then
            en1 = en1 + 1
        End If


        If PictureBox18.Left = 296 And PictureBox18.Top = 205 Then
            doru1 = doru1 + 1
        End If
        If PictureBox19.Left = 316 And PictureBox19.Top = 205 Then
            doru1 = doru1 + 1
        End If
        If PictureBox20.Left = 336 And PictureBox20.Top = 205 Then
            doru1 = doru1 + 1
        End If
        If PictureBox21.Left = 306 And PictureBox21.Top = 195 Then
            doru1 = doru1 + 1
        End If
        If PictureBox22.Left = 326 And PictureBox22.Top = 195 Then
            doru1 = doru1 + 1
        End If
        If PictureBox23.Left = 346 And PictureBox23.Top = 195 Then
            doru1 = doru1 + 1
        End If


        If PictureBox24.Left = 286 And PictureBox24.Top = 165 Then
            yuro1 = yuro1 + 1
        End If
        If PictureBox25.Left = 306 And PictureBox25.Top = 165 Then
            yuro1 = yuro1 + 1
        End If
        If PictureBox26.Left = 326 And PictureBox26.Top = 165 Then
            yuro1 = yuro1 + 1
        End If
        ' Example: with one en piece and one fun piece on the left, Label1 reads
        ' 分銅1，￥袋1，＄袋0，ﾕｰﾛ袋0. All four counts always appear, zeros included.
        Label1.Text = "分銅" + fun1.ToString + "，￥袋" + en1.ToString + "，＄袋" + doru1.ToString + "，ﾕｰﾛ袋" + yuro1.ToString
        Label2.Text = "分銅" + fun2.ToString + "，￥袋" + en2.ToString + "，＄袋" + doru2.ToString + "，ﾕｰﾛ袋" + yuro2.ToString
    End Sub
    ''' <summary>
    ''' Undoes tyousa's tilt by moving every piece found at one of its four shifted positions back
    ''' to its slot, then resets the picture order and clears the result texts. No check matches a
    ''' piece's own slot, so running this on an unshifted layout moves nothing and a second call
    ''' changes no position.
    ''' </summary>
    Sub hanteigo()
        'fun
        If PictureBox6.Left = 296 And PictureBox6.Top = 247 Then
            PictureBox6.Top = 227
        End If
        If PictureBox7.Left = 306 And PictureBox7.Top = 247 Then
            PictureBox7.Top = 227
        End If
        If PictureBox8.Left = 316 And PictureBox8.Top = 247 Then
            PictureBox8.Top = 227
        End If
        If PictureBox9.Left = 326 And PictureBox9.Top = 247 Then
            PictureBox9.Top = 227
        End If
        If PictureBox10.Left = 336 And PictureBox10.Top = 247 Then
            PictureBox10.Top = 227
        End If
        If PictureBox11.Left = 346 And PictureBox11.Top = 247 Then
            PictureBox11.Top = 227
        End If


        'en
        If PictureBox12.Left = 356 And PictureBox12.Top = 215 Then
            PictureBox12.Top = 205
        End If
        If PictureBox13.Left = 336 And PictureBox13.Top = 215 Then
            PictureBox13.Top = 205
        End If
        If PictureBox14.Left = 316 And PictureBox14.Top = 215 Then
            PictureBox14.Top = 205
        End If
        If PictureBox15.Left = 346 And PictureBox15.Top = 205 Then
            PictureBox15.Top = 195
        End If
        If PictureBox16.Left = 326 And PictureBox16.Top = 205 Then
            PictureBox16.Top = 195
        End If
        If PictureBox17.Left = 306 And PictureBox17.Top = 205 Then
            PictureBox17.Top = 195
        End If


        'dr
        If PictureBox18.Left = 296 And PictureBox18.Top = 215 Then
            PictureBox18.Top = 205
        End If
        If PictureBox19.Left = 316 And PictureBox19.Top = 215 Then
            PictureBox19.Top = 205
        End If
        If PictureBox20.Left = 336 And PictureBox20.Top = 215 Then
            PictureBox20.Top = 205
        End If
        If PictureBox21.Left = 306 And PictureBox21.Top = 205 Then
            PictureBox21.Top = 195
        End If
        If PictureBox22.Left = 326 And PictureBox22.Top = 205 Then
            PictureBox22.Top = 195
        End If
        If PictureBox23.Left = 346 And PictureBox23.Top = 205 Then
            PictureBox23.Top = 195
        End If

        'yu
        If PictureBox24.Left = 286 And PictureBox24.Top = 185 Then
            PictureBox24.Top = 165
        End If
        If PictureBox25.Left = 306 And PictureBox25.Top = 185 Then
            PictureBox25.Top = 165
        End If
        If PictureBox26.Left = 326 And PictureBox26.Top = 185 Then
            PictureBox26.Top = 165
        End If

        ' Right pieces raised by 20 in that same case.
        If PictureBox6.Left = 553 And PictureBox6.Top = 207 Then
            PictureBox6.Top = 227
        End If
        If PictureBox7.Left = 543 And PictureBox7.Top = 207 Then
            PictureBox7.Top = 227
        End If
        If PictureBox8.Left = 533 And PictureBox8.Top = 207 Then
            PictureBox8.Top = 227
        End If
        If PictureBox9.Left = 523 And PictureBox9.Top = 207 Then
            PictureBox9.Top = 227
        End If
        If PictureBox10.Left = 513 And PictureBox10.Top = 207 Then
            PictureBox10.Top = 227
        End If
        If PictureBox11.Left = 503 And PictureBox11.Top = 207 Then
            PictureBox11.Top = 227
        End If

        'en
        If PictureBox12.Left = 540 And PictureBox12.Top = 185 Then
            PictureBox12.Top = 205
        End If
        If PictureBox13.Left = 520 And PictureBox13.Top = 185 Then
            PictureBox13.Top = 205
        End If
        If PictureBox14.Left = 500 And PictureBox14.Top = 185 Then
            PictureBox14.Top = 205
        End If
        If PictureBox15.Left = 530 And PictureBox15.Top = 195 Then
            PictureBox15.Top = 215
        End If
        If PictureBox16.Left = 510 And PictureBox16.Top = 195 Then
            PictureBox16.Top = 215
        End If
        If PictureBox17.Left = 490 And PictureBox17.Top = 195 Then
            PictureBox17.Top = 215
        End If


        'dr
        If PictureBox18.Left = 493 And PictureBox18.Top = 185 Then
            PictureBox18.Top = 205
        End If
        If PictureBox19.Left = 513 And PictureBox19.Top = 185 Then
            PictureBox19.Top = 205
        End If
        If PictureBox20.Left = 533 And PictureBox20.Top = 185 Then
            PictureBox20.Top = 205
        End If
        If PictureBox21.Left = 543 And PictureBox21.Top = 175 Then
            PictureBox21.Top = 195
        End If
        If PictureBox22.Left = 523 And PictureBox22.Top = 175 Then
            PictureBox22.Top = 195
        End If
        If PictureBox23.Left = 503 And PictureBox23.Top = 175 Then
            PictureBox23.Top = 195
        End If


        'yu
        If PictureBox24.Left = 512 And PictureBox24.Top = 145 Then
            PictureBox24.Top = 165
        End If
        If PictureBox25.Left = 492 And PictureBox25.Top = 145 Then
            PictureBox25.Top = 165
        End If
        If PictureBox26.Left = 472 And PictureBox26.Top = 145 Then
            PictureBox26.Top = 165
        End If

        ' Left pieces raised by 20 when the right sum was larger.
        If PictureBox6.Left = 296 And PictureBox6.Top = 207 Then
            PictureBox6.Top = 227
        End If
        If PictureBox7.Left = 306 And PictureBox7.Top = 207 Then
            PictureBox7.Top = 227
        End If
        If PictureBox8.Left = 316 And PictureBox8.Top = 207 Then
            PictureBox8.Top = 227
        End If
        If PictureBox9.Left = 326 And PictureBox9.Top = 207 Then
            PictureBox9.Top = 227
        End If
        If PictureBox10.Left = 336 And PictureBox10.Top = 207 Then
            PictureBox10.Top = 227
        End If
        If PictureBox11.Left = 346 And PictureBox11.Top = 207 Then
            PictureBox11.Top = 227
        End If


        'en
        If PictureBox12.Left = 356 And PictureBox12.Top = 185 Then
            PictureBox12.Top = 205
        End If
        If PictureBox13.Left = 336 And PictureBox13.Top = 185 Then
            PictureBox13.Top = 205
        End If
        If PictureBox14.Left = 316 And PictureBox14.Top = 185 Then
            PictureBox14.Top = 205
        End If
        If PictureBox15.Left = 346 And PictureBox15.Top = 175 Then
            PictureBox15.Top = 195
        End If
        If PictureBox16.Left = 326 And PictureBox16.Top = 175 Then
            PictureBox16.Top = 195
        End If
        If PictureBox17.Left = 306 And PictureBox17.Top = 175 Then
            PictureBox17.Top = 195
        End If


        'dr
        If PictureBox18.Left = 296 And PictureBox18.Top = 185 Then
            PictureBox18.Top = 205
        End If
        If PictureBox19.Left = 316 And PictureBox19.Top = 185 Then
            PictureBox19.Top = 205
        End If
        If PictureBox20.Left = 336 And PictureBox20.Top = 185 Then
            PictureBox20.Top = 205
        End If
        If PictureBox21.Left = 306 And PictureBox21.Top = 175 Then
            PictureBox21.Top = 195
        End If
        If PictureBox22.Left = 326 And PictureBox22.Top = 175 Then
            PictureBox22.Top = 195
        End If
        If PictureBox23.Left = 346 And PictureBox23.Top = 175 Then
            PictureBox23.Top = 195
        End If


        'yu
        If PictureBox24.Left = 286 And PictureBox24.Top = 145 Then
            PictureBox24.Top = 165
        End If
        If PictureBox25.Left = 306 And PictureBox25.Top = 145 Then
            PictureBox25.Top = 165
        End If
        If PictureBox26.Left = 326 And PictureBox26.Top = 145 Then
            PictureBox26.Top = 165
        End If

        ' Right pieces pushed down in that case: fun and yu by 20, en and dr by 10.
        If PictureBox6.Left = 553 And PictureBox6.Top = 247 Then
            PictureBox6.Top = 227
        End If
        If PictureBox7.Left = 543 And PictureBox7.Top = 247 Then
            PictureBox7.Top = 227
        End If
        If PictureBox8.Left = 533 And PictureBox8.Top = 247 Then
            PictureBox8.Top = 227
        End If
        If PictureBox9.Left = 523 And PictureBox9.Top = 247 Then
            PictureBox9.Top = 227
        End If
        If PictureBox10.Left = 513 And PictureBox10.Top = 247 Then
            PictureBox10.Top = 227
        End If
        If PictureBox11.Left = 503 And PictureBox11.Top = 247 Then
            PictureBox11.Top = 227
        End If


        'en
        If PictureBox12.Left = 540 And PictureBox12.Top = 215 Then
            PictureBox12.Top = 205
        End If
        If PictureBox13.Left = 520 And PictureBox13.Top = 215 Then
            PictureBox13.Top = 205
        End If
        If PictureBox14.Left = 500 And PictureBox14.Top = 215 Then
            PictureBox14.Top = 205
        End If
        If PictureBox15.Left = 530 And PictureBox15.Top = 225 Then
            PictureBox15.Top = 215
        End If
        If PictureBox16.Left = 510 And PictureBox16.Top = 225 Then
            PictureBox16.Top = 215
        End If
        If PictureBox17.Left = 490 And PictureBox17.Top = 225 Then
            PictureBox17.Top = 215
        End If


        'dr
        If PictureBox18.Left = 493 And PictureBox18.Top = 215 Then
            PictureBox18.Top = 205
        End If
        If PictureBox19.Left = 513 And PictureBox19.Top = 215 Then
            PictureBox19.Top = 205
        End If
        If PictureBox20.Left = 533 And PictureBox20.Top = 215 Then
            PictureBox20.Top = 205
        End If
        If PictureBox21.Left = 543 And PictureBox21.Top = 205 Then
            PictureBox21.Top = 195
        End If
        If PictureBox22.Left = 523 And PictureBox22.Top = 205 Then
            PictureBox22.Top = 195
        End If
        If PictureBox23.Left = 503 And PictureBox23.Top = 205 Then
            PictureBox23.Top = 195
        End If


        'yu
        If PictureBox24.Left = 512 And PictureBox24.Top = 185 Then
            PictureBox24.Top = 165
        End If
        If PictureBox25.Left = 492 And PictureBox25.Top = 185 Then
            PictureBox25.Top = 165
        End If
        If PictureBox26.Left = 472 And PictureBox26.Top = 185 Then
            PictureBox26.Top = 165
        End If

        ' PictureBox2 goes in front of PictureBox1 and PictureBox3, which tyousa brings forward
        ' for an unequal result. The pieces then go back over it, with PictureBox6 on top.
        PictureBox2.BringToFront()
        For i = 26 To 6 Step -1
            Dim p1 As Control = Me.Controls("PictureBox" & i)
            p1.BringToFront()
        Next
        ' Clears the equation in Label4 and both typed sentences, and hides Button4, so the
        ' previous result and its rule do not stay on screen after the layout changes.
        Label4.Text = ""
        Label6.Text = ""
        Label7.Text = ""
        Button4.Hide()
    End Sub
    ''' <summary>
    ''' Judges the two sides. It puts pieces back on their slots if a tilt may exist, counts them,
    ''' compares weighted sums and shifts the pieces of both sides to show the outcome. When the
    ''' sums are equal it writes the equation in Label4. It is Button1's action, and each
    ''' demonstration also calls it after every setup. Only pieces on exact slots take part in the
    ''' count and in the shift.
    ''' </summary>
    Sub tyousa()
        Label4.Text = ""
        ' Pieces can be off their slots from a tilt only after a first judgment, and hantei
        ' records that. hanteigo also clears Label6, so a demonstration's previous sentence
        ' disappears whenever it judges again.
        If hantei Then
            hanteigo()
        End If
        keisan()
        Dim i, j, k As Integer
        ' Each piece has a fixed weight: fun 10, en 11, doru 11, yuro 33. Example from Button3:
        ' one en piece on the left (11) against one doru piece on the right (11) is equal, and
        ' adding one fun piece to each side gives 21 and 21. The largest possible side is 6·10 +
        ' 6·11 + 6·11 + 3·33 = 291.
        i = fun1 * 10 + en1 * 11 + doru1 * 11 + yuro1 * 33
        j = fun2 * 10 + en2 * 11 + doru2 * 11 + yuro2 * 33
        ' Left heavier: PictureBox1 comes forward, left pieces move down (fun and yu by 20, en and
        ' dr by 10) and right pieces move up by 20. Each check tests the slot coordinate, so
        ' pieces that are not on a slot stay where they are.
        If i > j Then
            PictureBox1.BringToFront()
            If PictureBox6.Left = 296 And PictureBox6.Top = 227 Then
                PictureBox6.Top = 247
            End If
            If PictureBox7.Left = 306 And PictureBox7.Top = 227 Then
                PictureBox7.Top = 247
            End If
            If PictureBox8.Left = 316 And PictureBox8.Top = 227 Then
                PictureBox8.Top = 247
            End If
            If PictureBox9.Left = 326 And PictureBox9.Top = 227 Then
                PictureBox9.Top = 247
            End If
            If PictureBox10.Left = 336 And PictureBox10.Top = 227 Then
                PictureBox10.Top = 247
            End If
            If PictureBox11.Left = 346 And PictureBox11.Top = 227 Then
                PictureBox11.Top = 247
            End If


            'en
            If PictureBox12.Left = 356 And PictureBox12.Top = 205 Then
                PictureBox12.Top = 215
            End If
            If PictureBox13.Left = 336 And PictureBox13.Top = 205 Then
                PictureBox13.Top = 215
            End If
            If PictureBox14.Left = 316 And PictureBox14.Top = 205 Then
                PictureBox14.Top = 215
            End If
            If PictureBox15.Left = 346 And PictureBox15.Top = 195 Then
                PictureBox15.Top = 205
            End If
            If PictureBox16.Left = 326 And PictureBox16.Top = 195 Then
                PictureBox16.Top = 205
            End If
            If PictureBox17.Left = 306 And PictureBox17.Top = 195 Then
                PictureBox17.Top = 205
            End If


            'dr
            If PictureBox18.Left = 296 And PictureBox18.Top = 205 Then
                PictureBox18.Top = 215
            End If
            If PictureBox19.Left = 316 And PictureBox19.Top = 205 Then
                PictureBox19.Top = 215
            End If
            If PictureBox20.Left = 336 And PictureBox20.Top = 205 Then
                PictureBox20.Top = 215
            End If
            If PictureBox21.Left = 306 And PictureBox21.Top = 195 Then
                PictureBox21.Top = 205
            End If
            If PictureBox22.Left = 326 And PictureBox22.Top = 195 Then
                PictureBox22.Top = 205
            End If
            If PictureBox23.Left = 346 And PictureBox23.Top = 195 Then
                PictureBox23.Top = 205
            End If


            'yu
            If PictureBox24.Left = 286 And PictureBox24.Top = 165 Then
                PictureBox24.Top = 185
            End If
            If PictureBox25.Left = 306 And PictureBox25.Top = 165 Then
                PictureBox25.Top = 185
            End If
            If PictureBox26.Left = 326 And PictureBox26.Top = 165 Then
                PictureBox26.Top = 185
            End If

            ' Right pieces rise by 20, to the positions that hanteigo's second block restores.
            If PictureBox6.Left = 553 And PictureBox6.Top = 227 Then
                PictureBox6.Top = 207
            End If
            If PictureBox7.Left = 543 And PictureBox7.Top = 227 Then
                PictureBox7.Top = 207
            End If
            If PictureBox8.Left = 533 And PictureBox8.Top = 227 Then
                PictureBox8.Top = 207
            End If
            If PictureBox9.Left = 523 And PictureBox9.Top = 227 Then
                PictureBox9.Top = 207
            End If
            If PictureBox10.Left = 513 And PictureBox10.Top = 227 Then
                PictureBox10.Top = 207
            End If
            If PictureBox11.Left = 503 And PictureBox11.Top = 227 Then
                PictureBox11.Top = 207
            End If

            'en
            If PictureBox12.Left = 540 And PictureBox12.Top = 205 Then
                PictureBox12.Top = 185
            End If
            If PictureBox13.Left = 520 And PictureBox13.Top = 205 Then
                PictureBox13.Top = 185
            End If
            If PictureBox14.Left = 500 And PictureBox14.Top = 205 Then
                PictureBox14.Top = 185
            End If
            If PictureBox15.Left = 530 And PictureBox15.Top = 215 Then
                PictureBox15.Top = 195
            End If
            If PictureBox16.Left = 510 And PictureBox16.Top = 215 Then
                PictureBox16.Top = 195
            End If
            If PictureBox17.Left = 490 And PictureBox17.Top = 215 Then
                PictureBox17.Top = 195
            End If


            'dr
            If PictureBox18.Left = 493 And PictureBox18.Top = 205 Then
                PictureBox18.Top = 185
            End If
            If PictureBox19.Left = 513 And PictureBox19.Top = 205 Then
                PictureBox19.Top = 185
            End If
            If PictureBox20.Left = 533 And PictureBox20.Top = 205 Then
                PictureBox20.Top = 185
            End If
            If PictureBox21.Left = 543 And PictureBox21.Top = 195 Then
                PictureBox21.Top = 175
            End If
            If PictureBox22.Left = 523 And PictureBox22.Top = 195 Then
                PictureBox22.Top = 175
            End If
            If PictureBox23.Left = 503 And PictureBox23.Top = 195 Then
                PictureBox23.Top = 175
            End If


            'yu
            If PictureBox24.Left = 512 And PictureBox24.Top = 165 Then
                PictureBox24.Top = 145
            End If
            If PictureBox25.Left = 492 And PictureBox25.Top = 165 Then
                PictureBox25.Top = 145
            End If
            If PictureBox26.Left = 472 And PictureBox26.Top = 165 Then
                PictureBox26.Top = 145
            End If

        End If
        ' Right heavier: PictureBox3 comes forward and the moves are mirrored. Left pieces rise by
        ' 20, while right pieces move down by 20 for fun and yu and by 10 for en and dr. With
        ' equal sums neither branch runs, and the pieces stay on their slots.
        If i < j Then
            PictureBox3.BringToFront()
            If PictureBox6.Left = 296 And PictureBox6.Top = 227 Then
                PictureBox6.Top = 207
            End If
            If PictureBox7.Left = 306 And PictureBox7.Top = 227 Then
                PictureBox7.Top = 207
            End If
            If PictureBox8.Left = 316 And PictureBox8.Top = 227 Then
                PictureBox8.Top = 207
            End If
            If PictureBox9.Left = 326 And PictureBox9.Top = 227 Then
                PictureBox9.Top = 207
            End If
            If PictureBox10.Left = 336 And PictureBox10.Top = 227 Then
                PictureBox10.Top = 207
            End If
            If PictureBox11.Left = 346 And PictureBox11.Top = 227 Then
                PictureBox11.Top = 207
            End If


            'en
            If PictureBox12.Left = 356 And PictureBox12.Top = 205 Then
                PictureBox12.Top = 185
            End If
            If PictureBox13.Left = 336 And PictureBox13.Top = 205 Then
                PictureBox13.Top = 185
            End If
            If PictureBox14.Left = 316 And PictureBox14.Top = 205 Then
                PictureBox14.Top = 185
            End If
            If PictureBox15.Left = 346 And PictureBox15.Top = 195 Then
                PictureBox15.Top = 175
            End If
            If PictureBox16.Left = 326 And PictureBox16.Top = 195 Then
                PictureBox16.Top = 175
            End If
            If PictureBox17.Left = 306 And PictureBox17.Top = 195 Then
                PictureBox17.Top = 175
            End If


            'dr
            If PictureBox18.Left = 296 And PictureBox18.Top = 205 Then
                PictureBox18.Top = 185
            End If
            If PictureBox19.Left = 316 And PictureBox19.Top = 205 Then
                PictureBox19.Top = 185
            End If
            If PictureBox20.Left = 336 And PictureBox20.Top = 205 Then
                PictureBox20.Top = 185
            End If
            If PictureBox21.Left = 306 And PictureBox21.Top = 195 Then
                PictureBox21.Top = 175
            End If
            If PictureBox22.Left = 326 And PictureBox22.Top = 195 Then
                PictureBox22.Top = 175
            End If
            If PictureBox23.Left = 346 And PictureBox23.Top = 195 Then
                PictureBox23.Top = 175
            End If


            'yu
            If PictureBox24.Left = 286 And PictureBox24.Top = 165 Then
                PictureBox24.Top = 145
            End If
            If PictureBox25.Left = 306 And PictureBox25.Top = 165 Then
                PictureBox25.Top = 145
            End If
            If PictureBox26.Left = 326 And PictureBox26.Top = 165 Then
                PictureBox26.Top = 145
            End If

            ' Right pieces move down, to the positions that hanteigo's last block restores.
            If PictureBox6.Left = 553 And PictureBox6.Top = 227 Then
                PictureBox6.Top = 247
            End If
            If PictureBox7.Left = 543 And PictureBox7.Top = 227 Then
                PictureBox7.Top = 247
            End If
            If PictureBox8.Left = 533 And PictureBox8.Top = 227 Then
                PictureBox8.Top = 247
            End If
            If PictureBox9.Left = 523 And PictureBox9.Top = 227 Then
                PictureBox9.Top = 247
            End If
            If PictureBox10.Left = 513 And PictureBox10.Top = 227 Then
                PictureBox10.Top = 247
            End If
            If PictureBox11.Left = 503 And PictureBox11.Top = 227 Then
                PictureBox11.Top = 247
            End If


            'en
            If PictureBox12.Left = 540 And PictureBox12.Top = 205 Then
                PictureBox12.Top = 215
            End If
            If PictureBox13.Left = 520 And PictureBox13.Top = 205 Then
                PictureBox13.Top = 215
            End If
            If PictureBox14.Left = 500 And PictureBox14.Top = 205 Then
                PictureBox14.Top = 215
            End If
            If PictureBox15.Left = 530 And PictureBox15.Top = 215 Then
                PictureBox15.Top = 225
            End If
            If PictureBox16.Left = 510 And PictureBox16.Top = 215 Then
                PictureBox16.Top = 225
            End If
            If PictureBox17.Left = 490 And PictureBox17.Top = 215 Then
                PictureBox17.Top = 225
            End If


            'dr
            If PictureBox18.Left = 493 And PictureBox18.Top = 205 Then
                PictureBox18.Top = 215
            End If
            If PictureBox19.Left = 513 And PictureBox19.Top = 205 Then
                PictureBox19.Top = 215
            End If
            If PictureBox20.Left = 533 And PictureBox20.Top = 205 Then
                PictureBox20.Top = 215
            End If
            If PictureBox21.Left = 543 And PictureBox21.Top = 195 Then
                PictureBox21.Top = 205
            End If
            If PictureBox22.Left = 523 And PictureBox22.Top = 195 Then
                PictureBox22.Top = 205
            End If
            If PictureBox23.Left = 503 And PictureBox23.Top = 195 Then
                PictureBox23.Top = 205
            End If


            'yu
            If PictureBox24.Left = 512 And PictureBox24.Top = 165 Then
                PictureBox24.Top = 185
            End If
            If PictureBox25.Left = 492 And PictureBox25.Top = 165 Then
                PictureBox25.Top = 185
            End If
            If PictureBox26.Left = 472 And PictureBox26.Top = 165 Then
                PictureBox26.Top = 185
            End If

        End If
        ' The shifts above change only positions, so the pieces are brought forward again in the
        ' same order as after a drop, with PictureBox6 ending on top.
        For k = 26 To 6 Step -1
            Dim p1 As Control = Me.Controls("PictureBox" & k)
            p1.BringToFront()
        Next

        Dim ag As String
        ' Builds one term per count: 0 gives an empty string, 1 the bare letter, and n above 1 the
        ' count before the letter, so 2 becomes 2C. The letters are C for fun, A for en, B for
        ' doru and Y for yuro.
        ag = fun1.ToString + "C"
        If fun1 = 0 Then
            ag = ""
        End If
        If fun1 = 1 Then
            ag = "C"
        End If
        Dim cg As String
        cg = fun2.ToString + "C"
        If fun2 = 0 Then
            cg = ""
        End If
        If fun2 = 1 Then
            cg = "C"
        End If

        Dim bg As String
        bg = en1.ToString + "A"
        If en1 = 0 Then
            bg = ""
        End If
        If en1 = 1 Then
            bg = "A"
        End If
        Dim dg As String
        dg = en2.ToString + "A"
        If en2 = 0 Then
            dg = ""
        End If
        If en2 = 1 Then
            dg = "A"
        End If

        Dim eg As String
        eg = doru1.ToString + "B"
        If doru1 = 0 Then
            eg = ""
        End If
        If doru1 = 1 Then
            eg = "B"
        End If
        Dim fg As String
        fg = doru2.ToString + "B"
        If doru2 = 0 Then
            fg = ""
        End If
        If doru2 = 1 Then
            fg = "B"
        End If

        Dim hg As String
        hg = yuro1.ToString + "Y"
        If yuro1 = 0 Then
            hg = ""
        End If
        If yuro1 = 1 Then
            hg = "Y"
        End If
        Dim ig As String
        ig = yuro2.ToString + "Y"
        If yuro2 = 0 Then
            ig = ""
        End If
        If yuro2 = 1 Then
            ig = "Y"
        End If

        ' Slots 1 to 4 hold the terms in the order A, B, Y, C, for the left side (ab) and the
        ' right side (cd). Slot 0 receives the joined expression.
        Dim ab(4), cd(4) As String
        ab(1) = bg
        ab(2) = eg
        ab(3) = hg
        ab(4) = ag
        cd(1) = dg
        cd(2) = fg
        cd(3) = ig
        cd(4) = cg
        ' v becomes the index of the first slot that holds a term, and stays 0 when the side is
        ' empty.
        Dim v As String = 0
        For k = 1 To 4
            If ab(k) <> "" Then
                v = k
                Exit For
            End If
        Next
        ' The first term starts the expression, and every later non-empty term is appended with +.
        ' Example: en1 = 2 and fun1 = 1 give ab = (2A, empty, empty, C), so ab(0) becomes 2A+C.
        ' When v is 4 no term can follow it, so the loop is skipped.
        ab(0) = ab(v)
        If v = 4 Then

        Else

            For k = v + 1 To 4
                If ab(k) = "" Then
                Else
                    ab(0) += "+" + ab(k)
                End If
            Next
        End If

        ' Same joining for the right side, into cd(0).
        v = 0
        For k = 1 To 4
            If cd(k) <> "" Then
                v = k
                Exit For
            End If
        Next
        cd(0) = cd(v)
        If v = 4 Then

        Else

            For k = v + 1 To 4
                If cd(k) = "" Then
                Else
                    cd(0) += "+" + cd(k)
                End If
            Next
        End If
        ' Label4 was emptied at the start of this method, so after an unequal result it stays
        ' blank even though it is brought forward.
        Label4.BringToFront()
        ' Example: three en pieces on the left (33) against one yuro piece on the right (33) give
        ' 3A=Y. With both sides empty the sums are 0 and 0, both expressions stay empty, and the
        ' label shows only =.
        If i = j Then
            Label4.Text = ab(0) + "=" + cd(0)
        End If
        ' Button1's text and colour mark the layout as judged. Any drop over PictureBox4 or
        ' PictureBox5 puts them back to 判定前.
        Button1.Text = "判定結果"
        Button1.BackColor = Color.Cyan
        ' From now on, tyousa starts with hanteigo.
        hantei = True
    End Sub

    ''' <summary>
    ''' Judges whatever is on the slots now. Button1's own text then shows that the current layout
    ''' has been judged.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        tyousa()
    End Sub
    ''' <summary>
    ''' Empties the board. It clears Label1, Label2, Label4, Label5 and Label6, sends Label4 to
    ''' Label6 behind other controls, and hides Label7 and Button4. Every piece is parked at (800,
    ''' 58), a point that no slot uses, so keisan counts zero on both sides. Held flags, hantei and
    ''' Button1 are not touched.
    ''' </summary>
    Sub syokiti()
        Label1.Text = ""
        Label2.Text = ""
        Label4.Text = ""
        Label4.SendToBack()
        Label5.Text = ""
        Label5.SendToBack()
        Label6.Text = ""
        Label6.SendToBack()
        Label7.Hide()
        Button4.Hide()
        ' PictureBox6 to 11, the fun pieces. The following loops cover 12 to 17, 18 to 23 and 24
        ' to 26, all looked up by name in the form's Controls.
        For i = 1 To 6
            Dim c1 As Control = Me.Controls("PictureBox" & (i + 5))
            c1.Left = 800
            c1.Top = 58
        Next
        For i = 1 To 6
            Dim c1 As Control = Me.Controls("PictureBox" & (i + 11))
            c1.Left = 800
            c1.Top = 58
        Next
        For i = 1 To 6
            Dim c1 As Control = Me.Controls("PictureBox" & (i + 11))
            c1.Left = 800
            c1.Top = 58
        Next
        For i = 1 To 6
            Dim c1 As Control = Me.Controls("PictureBox" & (i + 17))
            c1.Left = 800
            c1.Top = 58
        Next
        For i = 1 To 3
            Dim c1 As Control = Me.Controls("PictureBox" & (i + 23))
            c1.Left = 800
            c1.Top = 58
        Next
    End Sub
    ''' <summary>
    ''' Starts with an empty board and Button1 in its unjudged state. It handles the form's own Load
    ''' event.
    ''' </summary>
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        syokiti()
        Button1.Text = "判定前"
        Button1.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' A close that comes while Wait runs only hides the form, since the caller would go on with
    ''' disposed controls. The rest of the run then takes no time, and its handler closes the form.
    ''' </summary>
    Private Sub Form17_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If matu Then
            e.Cancel = True
            Hide()
        End If
    End Sub

    ''' <summary>
    ''' Scripted demonstration with two comparisons. Each sets up equal sides, judges, adds one fun
    ''' piece to each side and judges again, and a sentence is typed after each judgment. ti is read
    ''' once here, and hyouji re-reads it before every sentence. Each step waits ti * 200 + 100 ms
    ''' and each hold after a sentence ti * 400 + 200 ms, so ti 0 still leaves pauses of 100 and 200
    ''' ms.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If matu Then Exit Sub
        ti = Val(TextBox1.Text)
        syokiti()
        Label5.Text = "比較1"
        Label5.ForeColor = Color.Red
        Label5.BringToFront()
        ' Example: with ti 5, each of these steps lasts 1100 ms.
        Wait(ti * 200 + 100)
        ' Comparison 1: one en piece on a left slot against one doru piece on the right. tyousa
        ' finds 11 = 11 and writes A=B.
        PictureBox14.Left = 316
        PictureBox14.Top = 205
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右は釣り合っている。"
        Label6.ForeColor = Color.Black
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        ' One fun piece is added to each side, giving 21 = 21, so the next tyousa writes A+C=B+C.
        PictureBox7.Left = 306
        PictureBox7.Top = 227

        Wait(ti * 200 + 100)
        PictureBox10.Left = 513
        PictureBox10.Top = 227
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところに，さらに同じ質量の分銅を左右に載せた。"
        hyouji(sn, Label6)

        Wait(ti * 400 + 200)
        Label6.Text = ""
        ' Parks every piece again before comparison 2. The sentence label was cleared just before.
        syokiti()
        Label5.Text = "比較2"
        Label5.ForeColor = Color.OrangeRed
        Wait(ti * 200 + 100)
        ' Comparison 2 places two pieces per side at once: 2A=2B at 22 each. One fun piece per
        ' side then gives 2A+C=2B+C at 32 each.
        PictureBox14.Left = 316
        PictureBox14.Top = 205
        PictureBox12.Left = 356
        PictureBox12.Top = 205
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205
        PictureBox18.Left = 493
        PictureBox18.Top = 205
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右は釣り合っている。"
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        PictureBox9.Left = 326
        PictureBox9.Top = 227

        Wait(ti * 200 + 100)
        PictureBox8.Left = 533
        PictureBox8.Top = 227
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところに，さらに同じ質量の分銅を左右に載せた。"
        hyouji(sn, Label6)
        ' Label5 is emptied before the summary sentence, which is typed in red.
        Label5.Text = ""
        Wait(ti * 400 + 200)
        sn = "左右が釣り合っているならば，同じ質量の分銅を左右に載せても釣り合う。"
        Label6.ForeColor = Color.Red
        hyouji(sn, Label6)
        ' sn is set to the rule sentence but not typed. Button4, shown next, types it into Label7
        ' when clicked.
        sn = "等式の両辺に同じ数や式を加えても，等式は成り立つ。"
        Button4.Show()
        ' Setting the text raises Button_TextChanged, which shows Form27 once every demonstration
        ' button reads 確認済.
        Button3.Text = "確認済"
        If Not Visible Then Close()

    End Sub

    ''' <summary>
    ''' Same script pattern as Button3, but the second judgment of each comparison follows removing
    ''' one fun piece from each side. A piece is removed by moving it to a point no slot uses, such
    ''' as (650, 290), so keisan no longer sees it.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If matu Then Exit Sub
        ti = Val(TextBox1.Text)
        syokiti()
        Label5.Text = "比較1"
        Label5.ForeColor = Color.Red
        Label5.BringToFront()
        Wait(ti * 200 + 100)
        PictureBox14.Left = 316
        PictureBox14.Top = 205
        Wait(ti * 200 + 100)
        ' Pieces are added one per step. After these four steps the left holds en and fun and the
        ' right holds doru and fun: 21 = 21.
        PictureBox7.Left = 306
        PictureBox7.Top = 227
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205
        ' The pieces are re-stacked after each fun placement, so PictureBox6 to 11 stay over the
        ' bags before any tyousa call re-stacks them.
        For i = 26 To 6 Step -1
            Dim p1 As Control = Me.Controls("PictureBox" & i)
            p1.BringToFront()
        Next
        Wait(ti * 200 + 100)
        PictureBox10.Left = 513
        PictureBox10.Top = 227
        For i = 26 To 6 Step -1
            Dim p1 As Control = Me.Controls("PictureBox" & i)
            p1.BringToFront()
        Next
        Wait(ti * 200 + 100)

        tyousa()
        sn = "左右は釣り合っている。"
        Label6.ForeColor = Color.Black
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        ' Both fun pieces go to free points, leaving 11 = 11, so tyousa writes A=B.
        PictureBox7.Left = 650
        PictureBox7.Top = 290
        PictureBox10.Left = 650
        PictureBox10.Top = 350
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところから，同じ質量の分銅を左右から取り除いた。"
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        Label6.Text = ""
        syokiti()
        Label5.Text = "比較2"
        Label5.ForeColor = Color.OrangeRed
        Wait(ti * 200 + 100)
        ' Comparison 2: two en pieces and one fun piece on the left against two doru pieces and
        ' one fun piece on the right, 32 = 32, written 2A+C=2B+C. Removing the two fun pieces then
        ' leaves 2A=2B.
        PictureBox14.Left = 316
        PictureBox14.Top = 205
        PictureBox12.Left = 356
        PictureBox12.Top = 205
        PictureBox9.Left = 326
        PictureBox9.Top = 227
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205
        PictureBox18.Left = 493
        PictureBox18.Top = 205
        PictureBox8.Left = 533
        PictureBox8.Top = 227
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右は釣り合っている。"
        hyouji(sn, Label6)

        Wait(ti * 200 + 100)
        PictureBox9.Left = 650
        PictureBox9.Top = 290

        Wait(ti * 200 + 100)
        PictureBox8.Left = 650
        PictureBox8.Top = 350
        tyousa()
        sn = "左右が釣り合っているところから，同じ質量の分銅を左右から取り除いた。"
        hyouji(sn, Label6)
        Label5.Text = ""
        Wait(ti * 400 + 200)
        sn = "左右が釣り合っているならば，同じ質量の分銅を左右から取り除いても釣り合う。"
        Label6.ForeColor = Color.Red
        hyouji(sn, Label6)
        sn = "等式の両辺から同じ数や式をひいても，等式は成り立つ。"
        Button4.Show()
        Button5.Text = "確認済"
        If Not Visible Then Close()
    End Sub

    ''' <summary>
    ''' Shows multiplying both sides: each comparison starts equal, then adds pieces until each side
    ''' is a whole multiple of its start. Comparison 1 grows one en piece against one doru piece (11
    ''' = 11) to five against five (55 = 55), written 5A=5B.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If matu Then Exit Sub
        ti = Val(TextBox1.Text)
        syokiti()
        Label5.Text = "比較1"
        Label5.ForeColor = Color.Red
        Label5.BringToFront()
        Wait(ti * 200 + 100)
        PictureBox16.Left = 326
        PictureBox16.Top = 195
        Wait(ti * 200 + 100)
        PictureBox22.Left = 523
        PictureBox22.Top = 195
        Wait(ti * 200 + 100)

        tyousa()
        sn = "左右は釣り合っている。"
        Label6.ForeColor = Color.Black
        hyouji(sn, Label6)

        Wait(ti * 400 + 200)
        ' Four more en pieces go on the left, one per step, before the right side catches up. The
        ' sides are unequal in between, but nothing is judged until both hold five.
        PictureBox15.Left = 346
        PictureBox15.Top = 195

        Wait(ti * 200 + 100)
        PictureBox12.Left = 356
        PictureBox12.Top = 205

        Wait(ti * 200 + 100)
        PictureBox13.Left = 336
        PictureBox13.Top = 205
        Wait(ti * 200 + 100)
        PictureBox14.Left = 316
        PictureBox14.Top = 205


        Wait(ti * 200 + 100)
        PictureBox18.Left = 493
        PictureBox18.Top = 205
        Wait(ti * 200 + 100)
        PictureBox19.Left = 513
        PictureBox19.Top = 205

        Wait(ti * 200 + 100)
        PictureBox21.Left = 543
        PictureBox21.Top = 195
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところで，左右の質量の５倍の分銅を左右に載せた。"

        hyouji(sn, Label6)

        Wait(ti * 400 + 200)
        Label6.Text = ""
        syokiti()
        Label5.Text = "比較2"
        Label5.ForeColor = Color.OrangeRed
        Wait(ti * 200 + 100)
        ' Comparison 2: one yu piece (33) against three doru pieces (33), written Y=3B. Adding a
        ' second yu piece and three more doru pieces doubles both to 66, written 2Y=6B.
        PictureBox26.Left = 326
        PictureBox26.Top = 165
        Wait(ti * 200 + 100)
        PictureBox23.Left = 503
        PictureBox23.Top = 195
        Wait(ti * 200 + 100)
        PictureBox22.Left = 523
        PictureBox22.Top = 195
        Wait(ti * 200 + 100)
        PictureBox21.Left = 543
        PictureBox21.Top = 195
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右は釣り合っている。"
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        PictureBox24.Left = 286
        PictureBox24.Top = 165
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205
        Wait(ti * 200 + 100)
        PictureBox19.Left = 513
        PictureBox19.Top = 205
        Wait(ti * 200 + 100)
        PictureBox18.Left = 493
        PictureBox18.Top = 205

        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところで，左右の質量の２倍の分銅を左右に載せた。"
        hyouji(sn, Label6)
        Label5.Text = ""
        Wait(ti * 400 + 200)
        sn = "左右が釣り合っているならば，同じ質量の分銅を数倍にして載せても釣り合う。"
        Label6.ForeColor = Color.Red
        hyouji(sn, Label6)
        sn = "等式の両辺に同じ数をかけても，等式は成り立つ。"
        Button4.Show()
        Button6.Text = "確認済"
        If Not Visible Then Close()
    End Sub

    ''' <summary>
    ''' Shows dividing both sides: each comparison sets up equal sides, then moves pieces off to
    ''' free points until each side is a fraction of its start. Comparison 1 takes three en against
    ''' three doru (33 = 33, 3A=3B) down to one of each (A=B).
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If matu Then Exit Sub
        ti = Val(TextBox1.Text)
        syokiti()
        Label5.Text = "比較1"
        Label5.ForeColor = Color.Red
        Label5.BringToFront()

        ' This first piece is placed without a preceding Wait, so it appears at the same moment
        ' Label5 shows.
        PictureBox15.Left = 346
        PictureBox15.Top = 195

        Wait(ti * 200 + 100)
        PictureBox12.Left = 356
        PictureBox12.Top = 205

        Wait(ti * 200 + 100)
        PictureBox14.Left = 316
        PictureBox14.Top = 205

        Wait(ti * 200 + 100)
        PictureBox18.Left = 493
        PictureBox18.Top = 205
        Wait(ti * 200 + 100)
        PictureBox19.Left = 513
        PictureBox19.Top = 205

        Wait(ti * 200 + 100)
        PictureBox21.Left = 543
        PictureBox21.Top = 195
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右は釣り合っている。"
        Label6.ForeColor = Color.Black
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        ' Points such as (600, 290) and (700, 380) are used by no slot, so these pieces drop out
        ' of the count.
        PictureBox15.Left = 600
        PictureBox15.Top = 290
        Wait(ti * 200 + 100)
        PictureBox12.Left = 600
        PictureBox12.Top = 380
        Wait(ti * 200 + 100)
        PictureBox19.Left = 700
        PictureBox19.Top = 290
        Wait(ti * 200 + 100)
        PictureBox21.Left = 700
        PictureBox21.Top = 380
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところで，左右の質量を３分の１に減らした。"
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        Label6.Text = ""
        syokiti()
        Label5.Text = "比較2"
        Label5.ForeColor = Color.OrangeRed
        Wait(ti * 200 + 100)
        ' Comparison 2: two yu pieces (66) against six doru pieces (66), written 2Y=6B. Removing
        ' one yu piece and three doru pieces halves both sides to 33, written Y=3B.
        PictureBox24.Left = 286
        PictureBox24.Top = 165
        Wait(ti * 400 + 200)
        PictureBox26.Left = 326
        PictureBox26.Top = 165
        Wait(ti * 200 + 100)
        PictureBox23.Left = 503
        PictureBox23.Top = 195
        Wait(ti * 200 + 100)
        PictureBox22.Left = 523
        PictureBox22.Top = 195
        Wait(ti * 200 + 100)
        PictureBox21.Left = 543
        PictureBox21.Top = 195
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205

        Wait(ti * 200 + 100)
        PictureBox19.Left = 513
        PictureBox19.Top = 205
        Wait(ti * 200 + 100)
        PictureBox18.Left = 493
        PictureBox18.Top = 205
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右は釣り合っている。"
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        PictureBox24.Left = 650
        PictureBox24.Top = 290

        Wait(ti * 200 + 100)
        PictureBox20.Left = 650
        PictureBox20.Top = 390
        Wait(ti * 200 + 100)
        PictureBox19.Left = 720
        PictureBox19.Top = 290
        Wait(ti * 200 + 100)
        PictureBox18.Left = 720
        PictureBox18.Top = 390
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところで，左右の質量を２分の1に減らした。"
        hyouji(sn, Label6)
        Label5.Text = ""
        Wait(ti * 400 + 200)
        sn = "左右が釣り合っているならば，質量を同じ割合で減らしても釣り合う。"
        Label6.ForeColor = Color.Red
        hyouji(sn, Label6)
        sn = "等式の両辺を同じ数でわっても，等式は成り立つ。"
        Button4.Show()

        Button7.Text = "確認済"
        If Not Visible Then Close()
    End Sub

    ''' <summary>
    ''' Shows swapping sides. A piece moved to its own slot on the other side changes which count it
    ''' adds to, because keisan tells the sides apart by coordinates alone. Comparison 1 turns A=B
    ''' into B=A, and comparison 2 turns 2A=2B into 2B=2A.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If matu Then Exit Sub
        ti = Val(TextBox1.Text)
        syokiti()
        Label5.Text = "比較1"
        Label5.ForeColor = Color.Red
        Label5.BringToFront()
        Wait(ti * 200 + 100)
        PictureBox14.Left = 316
        PictureBox14.Top = 205
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右は釣り合っている。"
        Label6.ForeColor = Color.Black
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        ' PictureBox14 goes to its right-side slot (500, 205) and PictureBox20 to its left-side
        ' slot (336, 205), so en now counts on the right and doru on the left.
        PictureBox14.Left = 500
        PictureBox14.Top = 205
        Wait(ti * 200 + 100)
        PictureBox20.Left = 336
        PictureBox20.Top = 205

        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところで，左右を入れ替えた。"
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)

        Label6.Text = ""
        syokiti()
        Label5.Text = "比較2"
        Label5.ForeColor = Color.OrangeRed
        Wait(ti * 200 + 100)
        PictureBox14.Left = 316
        PictureBox14.Top = 205
        PictureBox12.Left = 356
        PictureBox12.Top = 205
        Wait(ti * 200 + 100)
        PictureBox20.Left = 533
        PictureBox20.Top = 205
        PictureBox18.Left = 493
        PictureBox18.Top = 205
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右は釣り合っている。"
        hyouji(sn, Label6)
        Wait(ti * 400 + 200)
        ' Each of the four pieces moves to its slot on the other side, with longer pauses of ti *
        ' 400 + 200 ms between moves.
        PictureBox12.Left = 540
        PictureBox12.Top = 205

        Wait(ti * 400 + 200)
        PictureBox14.Left = 500
        PictureBox14.Top = 205
        Wait(ti * 400 + 200)
        PictureBox20.Left = 336
        PictureBox20.Top = 205
        Wait(ti * 400 + 200)
        PictureBox18.Left = 296
        PictureBox18.Top = 205
        Wait(ti * 200 + 100)
        tyousa()
        sn = "左右が釣り合っているところで，左右を入れ替えた。"
        hyouji(sn, Label6)
        Label5.Text = ""
        Wait(ti * 400 + 200)
        sn = "左右が釣り合っているならば，左右を入れ替えても釣り合う。"
        Label6.ForeColor = Color.Red
        hyouji(sn, Label6)
        sn = "等式の左辺と右辺を入れかえても，等式は成り立つ。"
        Button4.Show()
        Button8.Text = "確認済"
        If Not Visible Then Close()
    End Sub

    ''' <summary>
    ''' Types the rule sentence left in sn by the last demonstration into Label7. Button4 is shown
    ''' only at the end of a demonstration, and syokiti and hanteigo hide it again, so sn holds that
    ''' demonstration's rule whenever Button4 can be clicked.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Label7.Show()
        hyouji(sn, Label7)
        If Not Visible Then Close()
    End Sub

    ''' <summary>
    ''' Shared by the five demonstration buttons: whenever one of their texts changes, Form27 is
    ''' shown if all five read 確認済. Button2 renaming them back also raises this handler, but the
    ''' test then fails.
    ''' </summary>
    Private Sub Button_TextChanged(sender As Object, e As EventArgs) Handles Button3.TextChanged, Button5.TextChanged, Button6.TextChanged, Button7.TextChanged, Button8.TextChanged
        If Button3.Text = "確認済" And Button5.Text = "確認済" And Button6.Text = "確認済" And Button7.Text = "確認済" And Button8.Text = "確認済" Then
            Form27.Show()
        End If
    End Sub

    ''' <summary>
    ''' Only keystrokes are filtered here. Each unit of the digits kept as ti adds 200 ms to a
    ''' demonstration step and 20 ms per typed character.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' 入力された文字が0～9とバックスペースキー以外の場合は, KeyPressイベントをキャンセル. 
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso _
            e.KeyChar <> ChrW(Keys.Back) Then
            ' 処理をキャンセル 
            e.Handled = True
        End If
    End Sub

End Class
