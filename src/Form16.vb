''' <summary>
''' Runs a balance-scale exercise on a form. Twenty-one picture boxes, PictureBox6 to PictureBox26,
''' are items in four groups. The user picks an item up by clicking it, carries it by moving over
''' the form, and drops it onto the left or right pan by hovering over PictureBox4 or PictureBox5,
''' where it snaps to a fixed slot. Each drop levels any tilted items through hanteigo and recounts
''' both pans through keisan, which treats an item as on a pan only when it sits exactly on one of
''' its slot coordinates. Button1 weighs the pans, tilts the items, raises one of PictureBox1 or
''' PictureBox3, and writes an equation in Label4 on a balance; Button2 and form load put every item
''' back through syokiti. The drag flags, hantei and the eight count fields are the shared state,
''' and the slot coordinates are repeated literally in the hover handlers, keisan, hanteigo and
''' Button1, so they must stay in step.
''' </summary>
Public Class Form16
    ''' <summary>
    ''' Drag flags for the six boxes PictureBox6 to PictureBox11, one per box in the same order: a
    ''' box follows the mouse while its flag is True. Its MouseClick handler sets the flag, its
    ''' MouseDoubleClick handler clears it, and hovering over either pan clears it after snapping
    ''' the box into place.
    ''' </summary>
    Dim f1han As Boolean 'picturebox6,7,8,9,10...（手前の映り方）
    Dim f2han As Boolean
    Dim f3han As Boolean
    Dim f4han As Boolean
    Dim f5han As Boolean
    Dim f6han As Boolean
    ''' <summary>
    ''' Drag flags for PictureBox12 to PictureBox17, used the same way; keisan counts these boxes
    ''' into en1 and en2.
    ''' </summary>
    Dim en1han As Boolean 'picturebox12,13,14...（手前）
    Dim en2han As Boolean
    Dim en3han As Boolean
    Dim en4han As Boolean
    Dim en5han As Boolean
    Dim en6han As Boolean
    ''' <summary>
    ''' Drag flags for PictureBox18 to PictureBox23, counted by keisan into doru1 and doru2.
    ''' </summary>
    Dim dr1han As Boolean 'picturebox18,19,20,21...（天秤の皿の手前）
    Dim dr2han As Boolean
    Dim dr3han As Boolean
    Dim dr4han As Boolean
    Dim dr5han As Boolean
    Dim dr6han As Boolean
    ''' <summary>
    ''' Only three flags here, because this group has just PictureBox24 to PictureBox26; they are
    ''' counted into yuro1 and yuro2.
    ''' </summary>
    Dim yu1han As Boolean 'picturebox24,25,26（天秤の皿の奥）
    Dim yu2han As Boolean
    Dim yu3han As Boolean
    ''' <summary>
    ''' Set to True at the end of every Button1 judgement and not cleared anywhere in this class, so
    ''' after the first judgement each Button1 click levels the tilted items through hanteigo before
    ''' counting them again.
    ''' </summary>
    Dim hantei As Boolean = False 'クリック時の値をクリック前の状態にもどす場合にはtrueにする
    ''' <summary>
    ''' Counts of items sitting on the left pan's slots, one field per group, rebuilt from zero by
    ''' each keisan call and read by Button1 both to weigh the pan and to write the equation.
    ''' </summary>
    Dim fun1 As Integer '初期配置でクリックしたときの値を求める
    Dim en1 As Integer
    Dim doru1 As Integer
    Dim yuro1 As Integer
    ''' <summary>
    ''' The matching counts for the right pan; a box on neither pan, such as one still at its start
    ''' position, adds to no count at all.
    ''' </summary>
    Dim fun2 As Integer 'クリック後の値を求める
    Dim en2 As Integer
    Dim doru2 As Integer
    Dim yuro2 As Integer

    ''' <summary>
    ''' Handles MyBase.MouseMove despite its name, so it only sees moves over the form itself; moves
    ''' made while the cursor is over a child control such as a picture box go to that control
    ''' instead. Each flagged box gets its top-left corner placed at the cursor position and is
    ''' raised to the top of the z-order.
    ''' </summary>
    Private Sub Form1_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        ' The checks are independent, so several boxes can be flagged at once; they then all jump
        ' to the same point, and the box whose check runs last, the highest-numbered one, ends up
        ' in front.
        If f1han = True Then
            PictureBox6.BringToFront()
            ' e.X and e.Y are relative to the form's client area, the same coordinates Left and
            ' Top use for a control placed directly on the form.
            PictureBox6.Top = e.Y
            PictureBox6.Left = e.X
        End If
        If f2han = True Then
            PictureBox7.BringToFront()
            PictureBox7.Top = e.Y
            PictureBox7.Left = e.X
        End If
        If f3han = True Then
            PictureBox8.BringToFront()
            PictureBox8.Top = e.Y
            PictureBox8.Left = e.X
        End If
        If f4han = True Then
            PictureBox9.BringToFront()
            PictureBox9.Top = e.Y
            PictureBox9.Left = e.X
        End If
        If f5han = True Then
            PictureBox10.BringToFront()
            PictureBox10.Top = e.Y
            PictureBox10.Left = e.X
        End If
        If f6han = True Then
            PictureBox11.BringToFront()
            PictureBox11.Top = e.Y
            PictureBox11.Left = e.X
        End If
        If en1han = True Then
            PictureBox12.BringToFront()
            PictureBox12.Top = e.Y
            PictureBox12.Left = e.X
        End If
        If en2han = True Then
            PictureBox13.BringToFront()
            PictureBox13.Top = e.Y
            PictureBox13.Left = e.X
        End If
        If en3han = True Then
            PictureBox14.BringToFront()
            PictureBox14.Top = e.Y
            PictureBox14.Left = e.X
        End If
        If en4han = True Then
            PictureBox15.BringToFront()
            PictureBox15.Top = e.Y
            PictureBox15.Left = e.X
        End If
        If en5han = True Then
            PictureBox16.BringToFront()
            PictureBox16.Top = e.Y
            PictureBox16.Left = e.X
        End If
        If en6han = True Then
            PictureBox17.BringToFront()
            PictureBox17.Top = e.Y
            PictureBox17.Left = e.X
        End If
        If dr1han = True Then
            PictureBox18.BringToFront()
            PictureBox18.Top = e.Y
            PictureBox18.Left = e.X
        End If
        If dr2han = True Then
            PictureBox19.BringToFront()
            PictureBox19.Top = e.Y
            PictureBox19.Left = e.X
        End If
        If dr3han = True Then
            PictureBox20.BringToFront()
            PictureBox20.Top = e.Y
            PictureBox20.Left = e.X
        End If
        If dr4han = True Then
            PictureBox21.BringToFront()
            PictureBox21.Top = e.Y
            PictureBox21.Left = e.X
        End If
        If dr5han = True Then
            PictureBox22.BringToFront()
            PictureBox22.Top = e.Y
            PictureBox22.Left = e.X
        End If
        If dr6han = True Then
            PictureBox23.BringToFront()
            PictureBox23.Top = e.Y
            PictureBox23.Left = e.X
        End If
        If yu1han = True Then
            PictureBox24.BringToFront()
            PictureBox24.Top = e.Y
            PictureBox24.Left = e.X
        End If
        If yu2han = True Then
            PictureBox25.BringToFront()
            PictureBox25.Top = e.Y
            PictureBox25.Left = e.X
        End If
        If yu3han = True Then
            PictureBox26.BringToFront()
            PictureBox26.Top = e.Y
            PictureBox26.Left = e.X
        End If
    End Sub

    ''' <summary>
    ''' A single click only marks the box as being carried; the box does not move until the next
    ''' form MouseMove reads the flag. Clicking a box that is already flagged just sets the flag
    ''' again.
    ''' </summary>
    Private Sub PictureBox6_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox6.MouseClick
        f1han = True
    End Sub
    Private Sub PictureBox7_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox7.MouseClick
        f2han = True
    End Sub
    Private Sub PictureBox8_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox8.MouseClick
        f3han = True
    End Sub
    Private Sub PictureBox9_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox9.MouseClick
        f4han = True
    End Sub
    Private Sub PictureBox10_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox10.MouseClick
        f5han = True
    End Sub
    Private Sub PictureBox11_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox11.MouseClick
        f6han = True
    End Sub
    Private Sub PictureBox12_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox12.MouseClick
        en1han = True
    End Sub
    Private Sub PictureBox13_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox13.MouseClick
        en2han = True
    End Sub
    Private Sub PictureBox14_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox14.MouseClick
        en3han = True
    End Sub
    Private Sub PictureBox15_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox15.MouseClick
        en4han = True
    End Sub
    Private Sub PictureBox16_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox16.MouseClick
        en5han = True
    End Sub
    Private Sub PictureBox17_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox17.MouseClick
        en6han = True
    End Sub
    Private Sub PictureBox18_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox18.MouseClick
        dr1han = True
    End Sub
    Private Sub PictureBox19_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox19.MouseClick
        dr2han = True
    End Sub
    Private Sub PictureBox20_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox20.MouseClick
        dr3han = True
    End Sub
    Private Sub PictureBox21_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox21.MouseClick
        dr4han = True
    End Sub
    Private Sub PictureBox22_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox22.MouseClick
        dr5han = True
    End Sub
    Private Sub PictureBox23_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox23.MouseClick
        dr6han = True
    End Sub
    Private Sub PictureBox24_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox24.MouseClick
        yu1han = True
    End Sub
    Private Sub PictureBox25_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox25.MouseClick
        yu2han = True
    End Sub
    Private Sub PictureBox26_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox26.MouseClick
        yu3han = True
    End Sub
    ''' <summary>
    ''' A double click clears the flag so the box stays where it is. Windows Forms raises MouseClick
    ''' for the first click of a double click before MouseDoubleClick, so the flag is briefly set
    ''' and then cleared, leaving the box dropped.
    ''' </summary>
    Private Sub PictureBox6_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox6.MouseDoubleClick
        f1han = False
    End Sub
    Private Sub PictureBox7_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox7.MouseDoubleClick
        f2han = False
    End Sub
    Private Sub PictureBox8_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox8.MouseDoubleClick
        f3han = False
    End Sub
    Private Sub PictureBox9_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox9.MouseDoubleClick
        f4han = False
    End Sub
    Private Sub PictureBox10_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox10.MouseDoubleClick
        f5han = False
    End Sub
    Private Sub PictureBox11_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox11.MouseDoubleClick
        f6han = False
    End Sub
    Private Sub PictureBox12_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox12.MouseDoubleClick
        en1han = False
    End Sub
    Private Sub PictureBox13_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox13.MouseDoubleClick
        en2han = False
    End Sub
    Private Sub PictureBox14_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox14.MouseDoubleClick
        en3han = False
    End Sub
    Private Sub PictureBox15_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox15.MouseDoubleClick
        en4han = False
    End Sub
    Private Sub PictureBox16_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox16.MouseDoubleClick
        en5han = False
    End Sub
    Private Sub PictureBox17_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox17.MouseDoubleClick
        en6han = False
    End Sub
    Private Sub PictureBox18_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox18.MouseDoubleClick
        dr1han = False
    End Sub
    Private Sub PictureBox19_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox19.MouseDoubleClick
        dr2han = False
    End Sub
    Private Sub PictureBox20_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox20.MouseDoubleClick
        dr3han = False
    End Sub
    Private Sub PictureBox21_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox21.MouseDoubleClick
        dr4han = False
    End Sub
    Private Sub PictureBox22_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox22.MouseDoubleClick
        dr5han = False
    End Sub
    Private Sub PictureBox23_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox23.MouseDoubleClick
        dr6han = False
    End Sub
    Private Sub PictureBox24_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox24.MouseDoubleClick
        yu1han = False
    End Sub
    Private Sub PictureBox25_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox25.MouseDoubleClick
        yu2han = False
    End Sub
    ''' <summary>
    ''' Resets the exercise: syokiti returns every item to its start position and clears the labels,
    ''' then Button1 goes back to its pre-judgement text and colour.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' syokiti leaves the drag flags and hantei as they were, so a box still flagged keeps
        ' following the mouse after the reset.
        syokiti()
        Button1.Text = "判定前"
        Button1.BackColor = Color.Yellow
        ' Raises PictureBox2, the same picture hanteigo raises whenever the items are levelled.
        PictureBox2.BringToFront()
    End Sub
    ''' <summary>
    ''' Belongs with the double-click handlers above: clears the flag of PictureBox26.
    ''' </summary>
    Private Sub PictureBox26_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox26.MouseDoubleClick
        yu3han = False
    End Sub

    ''' <summary>
    ''' Drop target for the left pan: when the cursor rests over PictureBox4, every box currently
    ''' being carried is placed in its own fixed left-pan slot. MouseHover fires once after the
    ''' cursor has stayed still over the control, not on every move. Boxes that are not flagged,
    ''' including ones already on a pan, are left where they are.
    ''' </summary>
    Private Sub PictureBox4_MouseHover(sender As Object, e As EventArgs) Handles PictureBox4.MouseHover
        ' Each group has its own slot pattern: weights in one row at top 227 stepping by 10 pixels
        ' from left 296, the two bag groups in rows at tops 205 and 195, and the last group in a
        ' row at top 165. keisan, hanteigo and Button1 test for these exact pairs, so changing one
        ' here means changing it in all three places.
        If f1han = True Then
            f1han = False
            PictureBox6.Left = 296
            PictureBox6.Top = 227
        End If
        If f2han = True Then
            f2han = False
            PictureBox7.Left = 306
            PictureBox7.Top = 227
        End If
        If f3han = True Then
            f3han = False
            PictureBox8.Left = 316
            PictureBox8.Top = 227
        End If
        If f4han = True Then
            f4han = False
            PictureBox9.Left = 326
            PictureBox9.Top = 227
        End If
        If f5han = True Then
            f5han = False
            PictureBox10.Left = 336
            PictureBox10.Top = 227
        End If
        If f6han = True Then
            f6han = False
            PictureBox11.Left = 346
            PictureBox11.Top = 227
        End If
        ' Some yen-bag slots share coordinates with dollar-bag slots; for example left 336, top
        ' 205 is a slot for both PictureBox13 and PictureBox20. keisan tests each box only against
        ' its own slot, so two boxes in one spot are both counted.
        If en1han = True Then
            en1han = False
            PictureBox12.Left = 356
            PictureBox12.Top = 205
        End If
        If en2han = True Then
            en2han = False
            PictureBox13.Left = 336
            PictureBox13.Top = 205
        End If
        If en3han = True Then
            en3han = False
            PictureBox14.Left = 316
            PictureBox14.Top = 205
        End If
        If en4han = True Then
            en4han = False
            PictureBox15.Left = 346
            PictureBox15.Top = 195
        End If
        If en5han = True Then
            en5han = False
            PictureBox16.Left = 326
            PictureBox16.Top = 195
        End If
        If en6han = True Then
            en6han = False
            PictureBox17.Left = 306
            PictureBox17.Top = 195
        End If
        If dr1han = True Then
            dr1han = False
            PictureBox18.Left = 296
            PictureBox18.Top = 205
        End If
        If dr2han = True Then
            dr2han = False
            PictureBox19.Left = 316
            PictureBox19.Top = 205
        End If
        If dr3han = True Then
            dr3han = False
            PictureBox20.Left = 336
            PictureBox20.Top = 205
        End If
        If dr4han = True Then
            dr4han = False
            PictureBox21.Left = 306
            PictureBox21.Top = 195
        End If
        If dr5han = True Then
            dr5han = False
            PictureBox22.Left = 326
            PictureBox22.Top = 195
        End If
        If dr6han = True Then
            dr6han = False
            PictureBox23.Left = 346
            PictureBox23.Top = 195
        End If
        If yu1han = True Then
            yu1han = False
            PictureBox24.Left = 286
            PictureBox24.Top = 165
        End If
        If yu2han = True Then
            yu2han = False
            PictureBox25.Left = 306
            PictureBox25.Top = 165
        End If
        If yu3han = True Then
            yu3han = False
            PictureBox26.Left = 326
            PictureBox26.Top = 165
        End If
        ' Raises the item boxes from PictureBox26 down to PictureBox6. Each BringToFront puts its
        ' control above all others, so PictureBox6 ends in front and every item sits above the pan
        ' and balance pictures.
        For i = 26 To 6 Step -1
            Me.Controls("PictureBox" & CStr(i)).BringToFront()
        Next

        ' hanteigo must run before keisan. After a judgement the boxes on the pans sit at tilted
        ' tops that keisan does not recognise, so counting first would miss them. Dropping a new
        ' item therefore always shows the scale level again.
        hanteigo() '差が1・・・をなくす
        keisan() '値を求める
        ' Any change to the pans invalidates the previous result, so the button goes back to its
        ' pre-judgement text and colour.
        Button1.Text = "判定前"
        Button1.BackColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' Drop target for the right pan, working like the PictureBox4 handler but with right-pan
    ''' slots. Weights fill a row at top 227 from left 553 down to 503, so the first weight sits
    ''' furthest right.
    ''' </summary>
    Private Sub PictureBox5_MouseHover(sender As Object, e As EventArgs) Handles PictureBox5.MouseHover
        If f1han = True Then
            f1han = False
            PictureBox6.Left = 553
            PictureBox6.Top = 227
        End If
        If f2han = True Then
            f2han = False
            PictureBox7.Left = 543
            PictureBox7.Top = 227
        End If
        If f3han = True Then
            f3han = False
            PictureBox8.Left = 533
            PictureBox8.Top = 227
        End If
        If f4han = True Then
            f4han = False
            PictureBox9.Left = 523
            PictureBox9.Top = 227
        End If
        If f5han = True Then
            f5han = False
            PictureBox10.Left = 513
            PictureBox10.Top = 227
        End If
        If f6han = True Then
            f6han = False
            PictureBox11.Left = 503
            PictureBox11.Top = 227
        End If
        ' On this pan the yen-bag rows are at tops 205 and 215, while the dollar-bag rows are at
        ' 205 and 195, so the two bag groups do not share the same rows here as they do on the
        ' left pan.
        If en1han = True Then
            en1han = False
            PictureBox12.Left = 540
            PictureBox12.Top = 205
        End If
        If en2han = True Then
            en2han = False
            PictureBox13.Left = 520
            PictureBox13.Top = 205
        End If
        If en3han = True Then
            en3han = False
            PictureBox14.Left = 500
            PictureBox14.Top = 205
        End If
        If en4han = True Then
            en4han = False
            PictureBox15.Left = 530
            PictureBox15.Top = 215
        End If
        If en5han = True Then
            en5han = False
            PictureBox16.Left = 510
            PictureBox16.Top = 215
        End If
        If en6han = True Then
            en6han = False
            PictureBox17.Left = 490
            PictureBox17.Top = 215
        End If
        If dr1han = True Then
            dr1han = False
            PictureBox18.Left = 493
            PictureBox18.Top = 205
        End If
        If dr2han = True Then
            dr2han = False
            PictureBox19.Left = 513
            PictureBox19.Top = 205
        End If
        If dr3han = True Then
            dr3han = False
            PictureBox20.Left = 533
            PictureBox20.Top = 205
        End If
        If dr4han = True Then
            dr4han = False
            PictureBox21.Left = 543
            PictureBox21.Top = 195
        End If
        If dr5han = True Then
            dr5han = False
            PictureBox22.Left = 523
            PictureBox22.Top = 195
        End If
        If dr6han = True Then
            dr6han = False
            PictureBox23.Left = 503
            PictureBox23.Top = 195
        End If
        If yu1han = True Then
            yu1han = False
            PictureBox24.Left = 512
            PictureBox24.Top = 165
        End If
        If yu2han = True Then
            yu2han = False
            PictureBox25.Left = 492
            PictureBox25.Top = 165
        End If
        If yu3han = True Then
            yu3han = False
            PictureBox26.Left = 472
            PictureBox26.Top = 165
        End If
        ' Same z-order step as for the left pan, leaving PictureBox6 in front.
        For i = 26 To 6 Step -1
            Me.Controls("PictureBox" & CStr(i)).BringToFront()
        Next

        ' Same order as for the left pan: level any tilted boxes first, then recount.
        hanteigo() '差が1・・・をなくす
        keisan() '値を求める
        Button1.Text = "判定前"
        Button1.BackColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' Counts how many boxes of each group sit exactly on one of their slot positions on each pan,
    ''' and shows the counts in Label1 for the left and Label2 for the right. A box one pixel off
    ''' its slot, or still at a tilted top, is not counted, which is why callers run hanteigo first.
    ''' </summary>
    Sub keisan()
        ' All eight counts start from zero so each call reflects only the current positions, not
        ' earlier calls.
        fun1 = 0 '初期化
        fun2 = 0
        en1 = 0
        en2 = 0
        doru1 = 0
        doru2 = 0
        yuro1 = 0
        yuro2 = 0
        ' Right-pan checks. Each box is tested only against its own right slot, so a count can
        ' reach at most the size of its group: six for the first three groups and three for the
        ' last.
        If PictureBox6.Left = 553 And PictureBox6.Top = 227 Then fun2 = fun2 + 1
        If PictureBox7.Left = 543 And PictureBox7.Top = 227 Then fun2 = fun2 + 1
        If PictureBox8.Left = 533 And PictureBox8.Top = 227 Then fun2 = fun2 + 1
        If PictureBox9.Left = 523 And PictureBox9.Top = 227 Then fun2 = fun2 + 1
        If PictureBox10.Left = 513 And PictureBox10.Top = 227 Then fun2 = fun2 + 1
        If PictureBox11.Left = 503 And PictureBox11.Top = 227 Then fun2 = fun2 + 1
        If PictureBox12.Left = 540 And PictureBox12.Top = 205 Then en2 = en2 + 1
        If PictureBox13.Left = 520 And PictureBox13.Top = 205 Then en2 = en2 + 1
        If PictureBox14.Left = 500 And PictureBox14.Top = 205 Then en2 = en2 + 1
        If PictureBox15.Left = 530 And PictureBox15.Top = 215 Then en2 = en2 + 1
        If PictureBox16.Left = 510 And PictureBox16.Top = 215 Then en2 = en2 + 1
        If PictureBox17.Left = 490 And PictureBox17.Top = 215 Then en2 = en2 + 1
        If PictureBox18.Left = 493 And PictureBox18.Top = 205 Then doru2 = doru2 + 1
        If PictureBox19.Left = 513 And PictureBox19.Top = 205 Then doru2 = doru2 + 1
        If PictureBox20.Left = 533 And PictureBox20.Top = 205 Then doru2 = doru2 + 1
        If PictureBox21.Left = 543 And PictureBox21.Top = 195 Then doru2 = doru2 + 1
        If PictureBox22.Left = 523 And PictureBox22.Top = 195 Then doru2 = doru2 + 1
        If PictureBox23.Left = 503 And PictureBox23.Top = 195 Then doru2 = doru2 + 1
        If PictureBox24.Left = 512 And PictureBox24.Top = 165 Then yuro2 = yuro2 + 1
        If PictureBox25.Left = 492 And PictureBox25.Top = 165 Then yuro2 = yuro2 + 1
        If PictureBox26.Left = 472 And PictureBox26.Top = 165 Then yuro2 = yuro2 + 1
        ' Left-pan checks, against the same slots the PictureBox4 hover handler assigns.
        If PictureBox6.Left = 296 And PictureBox6.Top = 227 Then fun1 = fun1 + 1
        If PictureBox7.Left = 306 And PictureBox7.Top = 227 Then fun1 = fun1 + 1
        If PictureBox8.Left = 316 And PictureBox8.Top = 227 Then fun1 = fun1 + 1
        If PictureBox9.Left = 326 And PictureBox9.Top = 227 Then fun1 = fun1 + 1
        If PictureBox10.Left = 336 And PictureBox10.Top = 227 Then fun1 = fun1 + 1
        If PictureBox11.Left = 346 And PictureBox11.Top = 227 Then fun1 = fun1 + 1
        If PictureBox12.Left = 356 And PictureBox12.Top = 205 Then en1 = en1 + 1
        If PictureBox13.Left = 336 And PictureBox13.Top = 205 Then en1 = en1 + 1
        If PictureBox14.Left = 316 And PictureBox14.Top = 205 Then en1 = en1 + 1
        If PictureBox15.Left = 346 And PictureBox15.Top = 195 Then en1 = en1 + 1
        If PictureBox16.Left = 326 And PictureBox16.Top = 195 Then en1 = en1 + 1
        If PictureBox17.Left = 306 And PictureBox17.Top = 195 Then en1 = en1 + 1
        If PictureBox18.Left = 296 And PictureBox18.Top = 205 Then doru1 = doru1 + 1
        If PictureBox19.Left = 316 And PictureBox19.Top = 205 Then doru1 = doru1 + 1
        If PictureBox20.Left = 336 And PictureBox20.Top = 205 Then doru1 = doru1 + 1
        If PictureBox21.Left = 306 And PictureBox21.Top = 195 Then doru1 = doru1 + 1
        If PictureBox22.Left = 326 And PictureBox22.Top = 195 Then doru1 = doru1 + 1
        If PictureBox23.Left = 346 And PictureBox23.Top = 195 Then doru1 = doru1 + 1
        If PictureBox24.Left = 286 And PictureBox24.Top = 165 Then yuro1 = yuro1 + 1
        If PictureBox25.Left = 306 And PictureBox25.Top = 165 Then yuro1 = yuro1 + 1
        If PictureBox26.Left = 326 And PictureBox26.Top = 165 Then yuro1 = yuro1 + 1
        ' For example, two weights and one yen bag on the left, with nothing else there, give the
        ' counts 2, 1, 0 and 0 after the four group names.
        Label1.Text = "分銅" & fun1.ToString & "，￥袋" & en1.ToString & "，＄袋" & doru1.ToString & "，ﾕｰﾛ袋" & yuro1.ToString
        Label2.Text = "分銅" & fun2.ToString & "，￥袋" & en2.ToString & "，＄袋" & doru2.ToString & "，ﾕｰﾛ袋" & yuro2.ToString
    End Sub
    ''' <summary>
    ''' Undoes the tilt that Button1 applies. Each test matches a box whose left edge is at its slot
    ''' and whose top is at a tilted value, and moves the top back to the slot's level value. Level
    ''' boxes and boxes off the pans match nothing and stay put, so calling it when nothing is
    ''' tilted changes no positions. It also raises PictureBox2 and clears the equation.
    ''' </summary>
    Sub hanteigo()
        ' Left pan after a left-heavy result, when these boxes were lowered: weights and the last
        ' group come back up by 20 pixels, the bags by 10.
        If PictureBox6.Left = 296 And PictureBox6.Top = 247 Then PictureBox6.Top = 227
        If PictureBox7.Left = 306 And PictureBox7.Top = 247 Then PictureBox7.Top = 227
        If PictureBox8.Left = 316 And PictureBox8.Top = 247 Then PictureBox8.Top = 227
        If PictureBox9.Left = 326 And PictureBox9.Top = 247 Then PictureBox9.Top = 227
        If PictureBox10.Left = 336 And PictureBox10.Top = 247 Then PictureBox10.Top = 227
        If PictureBox11.Left = 346 And PictureBox11.Top = 247 Then PictureBox11.Top = 227
        If PictureBox12.Left = 356 And PictureBox12.Top = 215 Then PictureBox12.Top = 205
        If PictureBox13.Left = 336 And PictureBox13.Top = 215 Then PictureBox13.Top = 205
        If PictureBox14.Left = 316 And PictureBox14.Top = 215 Then PictureBox14.Top = 205
        If PictureBox15.Left = 346 And PictureBox15.Top = 205 Then PictureBox15.Top = 195
        If PictureBox16.Left = 326 And PictureBox16.Top = 205 Then PictureBox16.Top = 195
        If PictureBox17.Left = 306 And PictureBox17.Top = 205 Then PictureBox17.Top = 195
        If PictureBox18.Left = 296 And PictureBox18.Top = 215 Then PictureBox18.Top = 205
        If PictureBox19.Left = 316 And PictureBox19.Top = 215 Then PictureBox19.Top = 205
        If PictureBox20.Left = 336 And PictureBox20.Top = 215 Then PictureBox20.Top = 205
        If PictureBox21.Left = 306 And PictureBox21.Top = 205 Then PictureBox21.Top = 195
        If PictureBox22.Left = 326 And PictureBox22.Top = 205 Then PictureBox22.Top = 195
        If PictureBox23.Left = 346 And PictureBox23.Top = 205 Then PictureBox23.Top = 195
        If PictureBox24.Left = 286 And PictureBox24.Top = 185 Then PictureBox24.Top = 165
        If PictureBox25.Left = 306 And PictureBox25.Top = 185 Then PictureBox25.Top = 165
        If PictureBox26.Left = 326 And PictureBox26.Top = 185 Then PictureBox26.Top = 165
        ' Right pan after a left-heavy result, when every box there was raised by 20 pixels: each
        ' comes back down by 20.
        If PictureBox6.Left = 553 And PictureBox6.Top = 207 Then PictureBox6.Top = 227
        If PictureBox7.Left = 543 And PictureBox7.Top = 207 Then PictureBox7.Top = 227
        If PictureBox8.Left = 533 And PictureBox8.Top = 207 Then PictureBox8.Top = 227
        If PictureBox9.Left = 523 And PictureBox9.Top = 207 Then PictureBox9.Top = 227
        If PictureBox10.Left = 513 And PictureBox10.Top = 207 Then PictureBox10.Top = 227
        If PictureBox11.Left = 503 And PictureBox11.Top = 207 Then PictureBox11.Top = 227
        If PictureBox12.Left = 540 And PictureBox12.Top = 185 Then PictureBox12.Top = 205
        If PictureBox13.Left = 520 And PictureBox13.Top = 185 Then PictureBox13.Top = 205
        If PictureBox14.Left = 500 And PictureBox14.Top = 185 Then PictureBox14.Top = 205
        If PictureBox15.Left = 530 And PictureBox15.Top = 195 Then PictureBox15.Top = 215
        If PictureBox16.Left = 510 And PictureBox16.Top = 195 Then PictureBox16.Top = 215
        If PictureBox17.Left = 490 And PictureBox17.Top = 195 Then PictureBox17.Top = 215
        If PictureBox18.Left = 493 And PictureBox18.Top = 185 Then PictureBox18.Top = 205
        If PictureBox19.Left = 513 And PictureBox19.Top = 185 Then PictureBox19.Top = 205
        If PictureBox20.Left = 533 And PictureBox20.Top = 185 Then PictureBox20.Top = 205
        If PictureBox21.Left = 543 And PictureBox21.Top = 175 Then PictureBox21.Top = 195
        If PictureBox22.Left = 523 And PictureBox22.Top = 175 Then PictureBox22.Top = 195
        If PictureBox23.Left = 503 And PictureBox23.Top = 175 Then PictureBox23.Top = 195
        If PictureBox24.Left = 512 And PictureBox24.Top = 145 Then PictureBox24.Top = 165
        If PictureBox25.Left = 492 And PictureBox25.Top = 145 Then PictureBox25.Top = 165
        If PictureBox26.Left = 472 And PictureBox26.Top = 145 Then PictureBox26.Top = 165
        ' Left pan after a right-heavy result, when every box there was raised by 20 pixels: each
        ' comes back down by 20.
        If PictureBox6.Left = 296 And PictureBox6.Top = 207 Then PictureBox6.Top = 227
        If PictureBox7.Left = 306 And PictureBox7.Top = 207 Then PictureBox7.Top = 227
        If PictureBox8.Left = 316 And PictureBox8.Top = 207 Then PictureBox8.Top = 227
        If PictureBox9.Left = 326 And PictureBox9.Top = 207 Then PictureBox9.Top = 227
        If PictureBox10.Left = 336 And PictureBox10.Top = 207 Then PictureBox10.Top = 227
        If PictureBox11.Left = 346 And PictureBox11.Top = 207 Then PictureBox11.Top = 227
        If PictureBox12.Left = 356 And PictureBox12.Top = 185 Then PictureBox12.Top = 205
        If PictureBox13.Left = 336 And PictureBox13.Top = 185 Then PictureBox13.Top = 205
        If PictureBox14.Left = 316 And PictureBox14.Top = 185 Then PictureBox14.Top = 205
        If PictureBox15.Left = 346 And PictureBox15.Top = 175 Then PictureBox15.Top = 195
        If PictureBox16.Left = 326 And PictureBox16.Top = 175 Then PictureBox16.Top = 195
        If PictureBox17.Left = 306 And PictureBox17.Top = 175 Then PictureBox17.Top = 195
        If PictureBox18.Left = 296 And PictureBox18.Top = 185 Then PictureBox18.Top = 205
        If PictureBox19.Left = 316 And PictureBox19.Top = 185 Then PictureBox19.Top = 205
        If PictureBox20.Left = 336 And PictureBox20.Top = 185 Then PictureBox20.Top = 205
        If PictureBox21.Left = 306 And PictureBox21.Top = 175 Then PictureBox21.Top = 195
        If PictureBox22.Left = 326 And PictureBox22.Top = 175 Then PictureBox22.Top = 195
        If PictureBox23.Left = 346 And PictureBox23.Top = 175 Then PictureBox23.Top = 195
        If PictureBox24.Left = 286 And PictureBox24.Top = 145 Then PictureBox24.Top = 165
        If PictureBox25.Left = 306 And PictureBox25.Top = 145 Then PictureBox25.Top = 165
        If PictureBox26.Left = 326 And PictureBox26.Top = 145 Then PictureBox26.Top = 165
        ' Right pan after a right-heavy result, when weights and the last group were lowered by 20
        ' pixels and the bags by 10: each comes back up by the same amount.
        If PictureBox6.Left = 553 And PictureBox6.Top = 247 Then PictureBox6.Top = 227
        If PictureBox7.Left = 543 And PictureBox7.Top = 247 Then PictureBox7.Top = 227
        If PictureBox8.Left = 533 And PictureBox8.Top = 247 Then PictureBox8.Top = 227
        If PictureBox9.Left = 523 And PictureBox9.Top = 247 Then PictureBox9.Top = 227
        If PictureBox10.Left = 513 And PictureBox10.Top = 247 Then PictureBox10.Top = 227
        If PictureBox11.Left = 503 And PictureBox11.Top = 247 Then PictureBox11.Top = 227
        If PictureBox12.Left = 540 And PictureBox12.Top = 215 Then PictureBox12.Top = 205
        If PictureBox13.Left = 520 And PictureBox13.Top = 215 Then PictureBox13.Top = 205
        If PictureBox14.Left = 500 And PictureBox14.Top = 215 Then PictureBox14.Top = 205
        If PictureBox15.Left = 530 And PictureBox15.Top = 225 Then PictureBox15.Top = 215
        If PictureBox16.Left = 510 And PictureBox16.Top = 225 Then PictureBox16.Top = 215
        If PictureBox17.Left = 490 And PictureBox17.Top = 225 Then PictureBox17.Top = 215
        If PictureBox18.Left = 493 And PictureBox18.Top = 215 Then PictureBox18.Top = 205
        If PictureBox19.Left = 513 And PictureBox19.Top = 215 Then PictureBox19.Top = 205
        If PictureBox20.Left = 533 And PictureBox20.Top = 215 Then PictureBox20.Top = 205
        If PictureBox21.Left = 543 And PictureBox21.Top = 205 Then PictureBox21.Top = 195
        If PictureBox22.Left = 523 And PictureBox22.Top = 205 Then PictureBox22.Top = 195
        If PictureBox23.Left = 503 And PictureBox23.Top = 205 Then PictureBox23.Top = 195
        If PictureBox24.Left = 512 And PictureBox24.Top = 185 Then PictureBox24.Top = 165
        If PictureBox25.Left = 492 And PictureBox25.Top = 185 Then PictureBox25.Top = 165
        If PictureBox26.Left = 472 And PictureBox26.Top = 185 Then PictureBox26.Top = 165
        ' PictureBox2 is raised first and the items after it, so the items stay visible above it.
        PictureBox2.BringToFront()
        For cg = 26 To 6 Step -1
            Me.Controls("PictureBox" & CStr(cg)).BringToFront()
        Next
        ' The equation only describes a balanced result, so it is cleared whenever the items are
        ' levelled.
        Label4.Text = ""
    End Sub
    ''' <summary>
    ''' Judges the two pans. It levels any previous tilt, recounts, and weighs each side. It then
    ''' tilts the item boxes towards the heavier side and raises PictureBox1 or PictureBox3, or on a
    ''' balance writes the equation into Label4.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Label4.Text = ""
        ' After an earlier judgement the boxes may still be tilted, and levelling them first lets
        ' keisan find them on their slots. Before the first judgement nothing is tilted, so the
        ' call is skipped.
        If hantei = True Then
            hanteigo()
        End If
        ' Counts come only from box positions, so a box carried near a pan but never dropped
        ' through a hover is not weighed.
        keisan()
        Dim a As Integer
        Dim b As Integer
        ' Each group has its own multiplier: 10 for the first group, 11 for each of the two bag
        ' groups and 33 for the last. For example, three weights on the left and one box of the
        ' last group on the right give a = 30 and b = 33.
        a = fun1 * 10 + en1 * 11 + doru1 * 11 + yuro1 * 33
        b = fun2 * 10 + en2 * 11 + doru2 * 11 + yuro2 * 33

        ' Left heavier: PictureBox1 is raised, the left-pan boxes move down and the right-pan
        ' boxes move up. Each test only fires for a box at its level slot, so a box off the pans
        ' is never moved.
        If a > b Then
            PictureBox1.BringToFront()
            ' The left side goes down by 20 pixels for weights and the last group and by 10 for
            ' bags. hanteigo holds the inverse of each offset, so any change here must be copied
            ' there.
            If PictureBox6.Left = 296 And PictureBox6.Top = 227 Then PictureBox6.Top = 247
            If PictureBox7.Left = 306 And PictureBox7.Top = 227 Then PictureBox7.Top = 247
            If PictureBox8.Left = 316 And PictureBox8.Top = 227 Then PictureBox8.Top = 247
            If PictureBox9.Left = 326 And PictureBox9.Top = 227 Then PictureBox9.Top = 247
            If PictureBox10.Left = 336 And PictureBox10.Top = 227 Then PictureBox10.Top = 247
            If PictureBox11.Left = 346 And PictureBox11.Top = 227 Then PictureBox11.Top = 247
            If PictureBox12.Left = 356 And PictureBox12.Top = 205 Then PictureBox12.Top = 215
            If PictureBox13.Left = 336 And PictureBox13.Top = 205 Then PictureBox13.Top = 215
            If PictureBox14.Left = 316 And PictureBox14.Top = 205 Then PictureBox14.Top = 215
            If PictureBox15.Left = 346 And PictureBox15.Top = 195 Then PictureBox15.Top = 205
            If PictureBox16.Left = 326 And PictureBox16.Top = 195 Then PictureBox16.Top = 205
            If PictureBox17.Left = 306 And PictureBox17.Top = 195 Then PictureBox17.Top = 205
            If PictureBox18.Left = 296 And PictureBox18.Top = 205 Then PictureBox18.Top = 215
            If PictureBox19.Left = 316 And PictureBox19.Top = 205 Then PictureBox19.Top = 215
            If PictureBox20.Left = 336 And PictureBox20.Top = 205 Then PictureBox20.Top = 215
            If PictureBox21.Left = 306 And PictureBox21.Top = 195 Then PictureBox21.Top = 205
            If PictureBox22.Left = 326 And PictureBox22.Top = 195 Then PictureBox22.Top = 205
            If PictureBox23.Left = 346 And PictureBox23.Top = 195 Then PictureBox23.Top = 205
            If PictureBox24.Left = 286 And PictureBox24.Top = 165 Then PictureBox24.Top = 185
            If PictureBox25.Left = 306 And PictureBox25.Top = 165 Then PictureBox25.Top = 185
            If PictureBox26.Left = 326 And PictureBox26.Top = 165 Then PictureBox26.Top = 185
            ' The right side goes up by 20 pixels for every group.
            If PictureBox6.Left = 553 And PictureBox6.Top = 227 Then PictureBox6.Top = 207
            If PictureBox7.Left = 543 And PictureBox7.Top = 227 Then PictureBox7.Top = 207
            If PictureBox8.Left = 533 And PictureBox8.Top = 227 Then PictureBox8.Top = 207
            If PictureBox9.Left = 523 And PictureBox9.Top = 227 Then PictureBox9.Top = 207
            If PictureBox10.Left = 513 And PictureBox10.Top = 227 Then PictureBox10.Top = 207
            If PictureBox11.Left = 503 And PictureBox11.Top = 227 Then PictureBox11.Top = 207
            If PictureBox12.Left = 540 And PictureBox12.Top = 205 Then PictureBox12.Top = 185
            If PictureBox13.Left = 520 And PictureBox13.Top = 205 Then PictureBox13.Top = 185
            If PictureBox14.Left = 500 And PictureBox14.Top = 205 Then PictureBox14.Top = 185
            If PictureBox15.Left = 530 And PictureBox15.Top = 215 Then PictureBox15.Top = 195
            If PictureBox16.Left = 510 And PictureBox16.Top = 215 Then PictureBox16.Top = 195
            If PictureBox17.Left = 490 And PictureBox17.Top = 215 Then PictureBox17.Top = 195
            If PictureBox18.Left = 493 And PictureBox18.Top = 205 Then PictureBox18.Top = 185
            If PictureBox19.Left = 513 And PictureBox19.Top = 205 Then PictureBox19.Top = 185
            If PictureBox20.Left = 533 And PictureBox20.Top = 205 Then PictureBox20.Top = 185
            If PictureBox21.Left = 543 And PictureBox21.Top = 195 Then PictureBox21.Top = 175
            If PictureBox22.Left = 523 And PictureBox22.Top = 195 Then PictureBox22.Top = 175
            If PictureBox23.Left = 503 And PictureBox23.Top = 195 Then PictureBox23.Top = 175
            If PictureBox24.Left = 512 And PictureBox24.Top = 165 Then PictureBox24.Top = 145
            If PictureBox25.Left = 492 And PictureBox25.Top = 165 Then PictureBox25.Top = 145
            If PictureBox26.Left = 472 And PictureBox26.Top = 165 Then PictureBox26.Top = 145
        End If
        ' Right heavier, the mirror case: PictureBox3 is raised, the left boxes move up by 20 and
        ' the right boxes move down. The example a = 30, b = 33 takes this branch. When a equals b
        ' neither branch runs and the boxes stay level.
        If a < b Then
            PictureBox3.BringToFront()
            If PictureBox6.Left = 296 And PictureBox6.Top = 227 Then PictureBox6.Top = 207
            If PictureBox7.Left = 306 And PictureBox7.Top = 227 Then PictureBox7.Top = 207
            If PictureBox8.Left = 316 And PictureBox8.Top = 227 Then PictureBox8.Top = 207
            If PictureBox9.Left = 326 And PictureBox9.Top = 227 Then PictureBox9.Top = 207
            If PictureBox10.Left = 336 And PictureBox10.Top = 227 Then PictureBox10.Top = 207
            If PictureBox11.Left = 346 And PictureBox11.Top = 227 Then PictureBox11.Top = 207
            If PictureBox12.Left = 356 And PictureBox12.Top = 205 Then PictureBox12.Top = 185
            If PictureBox13.Left = 336 And PictureBox13.Top = 205 Then PictureBox13.Top = 185
            If PictureBox14.Left = 316 And PictureBox14.Top = 205 Then PictureBox14.Top = 185
            If PictureBox15.Left = 346 And PictureBox15.Top = 195 Then PictureBox15.Top = 175
            If PictureBox16.Left = 326 And PictureBox16.Top = 195 Then PictureBox16.Top = 175
            If PictureBox17.Left = 306 And PictureBox17.Top = 195 Then PictureBox17.Top = 175
            If PictureBox18.Left = 296 And PictureBox18.Top = 205 Then PictureBox18.Top = 185
            If PictureBox19.Left = 316 And PictureBox19.Top = 205 Then PictureBox19.Top = 185
            If PictureBox20.Left = 336 And PictureBox20.Top = 205 Then PictureBox20.Top = 185
            If PictureBox21.Left = 306 And PictureBox21.Top = 195 Then PictureBox21.Top = 175
            If PictureBox22.Left = 326 And PictureBox22.Top = 195 Then PictureBox22.Top = 175
            If PictureBox23.Left = 346 And PictureBox23.Top = 195 Then PictureBox23.Top = 175
            If PictureBox24.Left = 286 And PictureBox24.Top = 165 Then PictureBox24.Top = 145
            If PictureBox25.Left = 306 And PictureBox25.Top = 165 Then PictureBox25.Top = 145
            If PictureBox26.Left = 326 And PictureBox26.Top = 165 Then PictureBox26.Top = 145
            ' The right side goes down by 20 pixels for weights and the last group and by 10 for
            ' bags, again mirrored in hanteigo.
            If PictureBox6.Left = 553 And PictureBox6.Top = 227 Then PictureBox6.Top = 247
            If PictureBox7.Left = 543 And PictureBox7.Top = 227 Then PictureBox7.Top = 247
            If PictureBox8.Left = 533 And PictureBox8.Top = 227 Then PictureBox8.Top = 247
            If PictureBox9.Left = 523 And PictureBox9.Top = 227 Then PictureBox9.Top = 247
            If PictureBox10.Left = 513 And PictureBox10.Top = 227 Then PictureBox10.Top = 247
            If PictureBox11.Left = 503 And PictureBox11.Top = 227 Then PictureBox11.Top = 247
            If PictureBox12.Left = 540 And PictureBox12.Top = 205 Then PictureBox12.Top = 215
            If PictureBox13.Left = 520 And PictureBox13.Top = 205 Then PictureBox13.Top = 215
            If PictureBox14.Left = 500 And PictureBox14.Top = 205 Then PictureBox14.Top = 215
            If PictureBox15.Left = 530 And PictureBox15.Top = 215 Then PictureBox15.Top = 225
            If PictureBox16.Left = 510 And PictureBox16.Top = 215 Then PictureBox16.Top = 225
            If PictureBox17.Left = 490 And PictureBox17.Top = 215 Then PictureBox17.Top = 225
            If PictureBox18.Left = 493 And PictureBox18.Top = 205 Then PictureBox18.Top = 215
            If PictureBox19.Left = 513 And PictureBox19.Top = 205 Then PictureBox19.Top = 215
            If PictureBox20.Left = 533 And PictureBox20.Top = 205 Then PictureBox20.Top = 215
            If PictureBox21.Left = 543 And PictureBox21.Top = 195 Then PictureBox21.Top = 205
            If PictureBox22.Left = 523 And PictureBox22.Top = 195 Then PictureBox22.Top = 205
            If PictureBox23.Left = 503 And PictureBox23.Top = 195 Then PictureBox23.Top = 205
            If PictureBox24.Left = 512 And PictureBox24.Top = 165 Then PictureBox24.Top = 185
            If PictureBox25.Left = 492 And PictureBox25.Top = 165 Then PictureBox25.Top = 185
            If PictureBox26.Left = 472 And PictureBox26.Top = 165 Then PictureBox26.Top = 185
        End If
        ' The balance picture raised above would otherwise cover the items, so they are raised
        ' again, ending with PictureBox6 in front.
        For cg = 26 To 6 Step -1
            Me.Controls("PictureBox" & CStr(cg)).BringToFront()
        Next
        ' Each count becomes a term of the equation: zero gives an empty string, one gives the
        ' bare letter, and a larger count is prefixed with its number, so a count of 3 weights
        ' gives 3C. The letters are C, A, B and Y for the first, second, third and fourth groups.
        Dim fs1 As String = fun1.ToString & "C"
        If fun1 = 0 Then fs1 = ""
        If fun1 = 1 Then fs1 = "C"
        Dim fs2 As String = fun2.ToString & "C"
        If fun2 = 0 Then fs2 = ""
        If fun2 = 1 Then fs2 = "C"
        Dim es1 As String = en1.ToString & "A"
        If en1 = 0 Then es1 = ""
        If en1 = 1 Then es1 = "A"
        Dim es2 As String = en2.ToString & "A"
        If en2 = 0 Then es2 = ""
        If en2 = 1 Then es2 = "A"
        Dim ds1 As String = doru1.ToString & "B"
        If doru1 = 0 Then ds1 = ""
        If doru1 = 1 Then ds1 = "B"
        Dim ds2 As String = doru2.ToString & "B"
        If doru2 = 0 Then ds2 = ""
        If doru2 = 1 Then ds2 = "B"
        Dim ys1 As String = yuro1.ToString & "Y"
        If yuro1 = 0 Then ys1 = ""
        If yuro1 = 1 Then ys1 = "Y"
        Dim ys2 As String = yuro2.ToString & "Y"
        If yuro2 = 0 Then ys2 = ""
        If yuro2 = 1 Then ys2 = "Y"
        ' Slots 1 to 4 hold the terms in the order A, B, Y, C, which fixes the order of terms in
        ' the equation; slot 0 receives the joined result.
        Dim j_1(4) As String '左辺の大きさを表す配列
        Dim j_2(4) As String '右辺の大きさを表す配列
        j_1(1) = es1 '左辺の配列をつくる
        j_1(2) = ds1
        j_1(3) = ys1
        j_1(4) = fs1
        j_2(1) = es2 '右辺の配列
        j_2(2) = ds2
        j_2(3) = ys2
        j_2(4) = fs2

        ' j1 and j2 are Strings that hold a slot index. VB converts them when they are used as
        ' array indexes or in j1 + 1, so they act as numbers. Each stays 0 if its side has no
        ' terms.
        Dim j1 As String = 0 '左辺の値の個数を求める
        Dim j2 As String = 0
        Dim s_1 As Integer
        Dim sukima1 As String '左辺に空白があれば処理する
        ' Finds the first non-empty term on the left; it starts the sum, so no plus sign comes
        ' before it.
        For s_1 = 1 To 4
            sukima1 = j_1(s_1)
            If sukima1 <> "" Then
                j1 = s_1
                Exit For
            End If
        Next
        ' If the left pan is empty, j1 is still 0 and this copies slot 0 onto itself. The loop
        ' below then appends nothing, so that side adds an empty string to Label4.
        j_1(0) = j_1(j1)
        ' When the first term is in the last slot there is nothing left to append.
        If j1 = 4 Then
        Else
            ' Every later non-empty term is added after a plus sign, so left counts of one yen bag
            ' and two of the last group give A+2Y.
            For s_1 = j1 + 1 To 4
                sukima1 = j_1(s_1)
                If sukima1 = "" Then
                Else
                    j_1(0) = j_1(0) & "+" & j_1(s_1)
                End If
            Next
        End If

        ' The right side is joined the same way into j_2(0), reusing s_1 as the loop variable.
        Dim sukima2 As String '右辺に空白があれば処理する
        For s_1 = 1 To 4
            sukima2 = j_2(s_1)
            If sukima2 <> "" Then
                j2 = s_1
                Exit For
            End If
        Next
        j_2(0) = j_2(j2)
        If j2 = 4 Then
        Else
            For s_1 = j2 + 1 To 4
                sukima2 = j_2(s_1)
                If sukima2 = "" Then
                Else
                    j_2(0) = j_2(0) & "+" & j_2(s_1)
                End If
            Next
        End If
        ' Label4 is raised so the equation, when written, is not hidden behind the pictures.
        Label4.BringToFront()
        ' The equation is written only on a balance. For example, one box of the last group on the
        ' left against three yen bags on the right gives 33 = 33 and the text Y=3A. Otherwise
        ' Label4 keeps the empty text set at the start of this handler.
        If a = b Then Label4.Text = j_1(0) & "=" & j_2(0)

        ' The button keeps its result text and colour until a pan hover or Button2 puts it back.
        Button1.Text = "判定結果"
        Button1.BackColor = Color.Cyan
        ' Marks that boxes may now be tilted, so the next judgement levels them first.
        hantei = True
    End Sub
    ''' <summary>
    ''' Puts every item box at its start position off the pans and clears the three labels. It
    ''' changes neither the drag flags, hantei nor the z-order of the item boxes. Boxes are looked
    ''' up by name in the form's Controls collection, so they must be direct children of the form; a
    ''' name not found there yields Nothing and the property access then fails.
    ''' </summary>
    Sub syokiti()
        Label1.Text = ""
        Label2.Text = ""
        Label4.Text = "" '初期化
        ' Label4 goes behind the other controls until Button1 raises it again.
        Label4.SendToBack()
        ' PictureBox6 to PictureBox8 go in a column at left 26 with tops 185, 227 and 269, 42
        ' pixels apart. No start position here or below matches a pan slot, so keisan counts
        ' nothing until items are dropped.
        For i = 1 To 3
            Me.Controls("PictureBox" & CStr(i + 5)).Left = 26
            Me.Controls("PictureBox" & CStr(i + 5)).Top = 185 + 42 * (i - 1)
        Next
        ' PictureBox9 to PictureBox11 go in a row at top 313 with lefts 764, 801 and 838.
        For i = 1 To 3
            Me.Controls("PictureBox" & CStr(i + 8)).Left = 764 + 37 * (i - 1)
            Me.Controls("PictureBox" & CStr(i + 8)).Top = 313
        Next
        ' PictureBox12 to PictureBox17 go in a column at left 87, with tops from 109 to 429 in
        ' steps of 64.
        For i = 1 To 6
            Me.Controls("PictureBox" & CStr(i + 11)).Left = 87
            Me.Controls("PictureBox" & CStr(i + 11)).Top = 109 + 64 * (i - 1)
        Next
        For i = 1 To 6
            Me.Controls("PictureBox" & CStr(i + 11)).Left = 87
            Me.Controls("PictureBox" & CStr(i + 11)).Top = 109 + 64 * (i - 1)
        Next
        ' PictureBox18 to PictureBox20 form a column at left 764 with tops 99, 163 and 227.
        For i = 1 To 3
            Me.Controls("PictureBox" & CStr(i + 17)).Left = 764
            Me.Controls("PictureBox" & CStr(i + 17)).Top = 99 + 64 * (i - 1)
        Next
        ' PictureBox21 to PictureBox23 form a second column at left 828 with the same tops.
        For i = 1 To 3
            Me.Controls("PictureBox" & CStr(i + 20)).Left = 828
            Me.Controls("PictureBox" & CStr(i + 20)).Top = 99 + 64 * (i - 1)
        Next
        ' PictureBox24 to PictureBox26 go in a row at top 380 with lefts 648, 724 and 800.
        For i = 1 To 3
            Me.Controls("PictureBox" & CStr(i + 23)).Left = 648 + 76 * (i - 1)
            Me.Controls("PictureBox" & CStr(i + 23)).Top = 380
        Next
    End Sub

    ''' <summary>
    ''' Handles MyBase.Load, so it runs when this form loads despite its name. It places the items
    ''' at their start positions and shows Button1 in its pre-judgement state.
    ''' </summary>
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        syokiti()
        Button1.Text = "判定前"
        Button1.BackColor = Color.Yellow
    End Sub
End Class
