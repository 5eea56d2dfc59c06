''' <summary>
''' Drill 9 (Form91, proportion equations) as the start menu opens it, with its record sheet
''' Form92, solution window Form93 and end dialog Form94.
''' </summary>
Public Class Drill9Tests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>Opens drill 9 from the menu, at a problem with a whole (or fraction) answer.</summary>
    Function Problem(whole As Boolean) As _１次方程式.Form91
        Return Ui.Problem("Button9", Forms.Form91, Function(f) (f.kota3 = 1) = whole)
    End Function

    ''' <summary>Ink in the 30 px high band of a solution picture that starts at y.</summary>
    Function RowInk(img As Image, y As Integer) As Integer
        Dim b As New Bitmap(350, 30)
        Graphics.FromImage(b).DrawImage(img, New Rectangle(0, 0, 350, 30), New Rectangle(0, y, 350, 30), GraphicsUnit.Pixel)
        Return Inked(b)
    End Function

    <Fact>
    Sub MenuOpensDrill9AndMarksWholeAnswers()
        Dim f = Problem(True)
        Assert.True(f.Visible)
        AnswerWhole(f, f.kota1.ToString)
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("0", f.Label13.Text)
        ' The answered problem lands in its slot, coloured as right; a problem skipped with 解き方
        ' keeps its own slot, so that is slot 2 after a skip.
        Assert.True(SlotHas(Forms.Form92.PictureBox1, f.monsu - 1, Color.LightCyan))
    End Sub

    <Fact>
    Sub FractionAnswerIsMarkedRightAndWrongOneCounted()
        Dim f = Problem(False)
        AnswerFraction(f, f.kota1, f.kota3)
        Assert.Equal("1", f.Label8.Text)
        f = Problem(False)
        AnswerFraction(f, f.kota1 + 1, f.kota3)
        Assert.Equal("1", f.Label13.Text)
        Assert.Equal(Color.Yellow.ToArgb, Panel(f).ToArgb)
        Assert.True(SlotHas(Forms.Form92.PictureBox1, f.monsu - 1, Color.Yellow))
    End Sub

    <Fact>
    Sub EarlierWholeAnswerIsWrongForMoncase0()
        ' Finds a moncase 1 to 3 problem with a whole answer followed by a moncase 0 problem with
        ' another answer, and types the earlier answer.
        Dim f = Problem(True)
        Dim earlier As Integer
        Do
            earlier = If(f.moncase > 0 AndAlso f.syof = 1, f.syod, 0)
            NextProblem(f)
        Loop Until f.moncase = 0 AndAlso earlier <> 0 AndAlso earlier <> f.kota1
        AnswerWhole(f, earlier.ToString)
        Assert.Equal("1", f.Label13.Text)
    End Sub

    <Fact>
    Sub SolutionWindowDrawsTheRowsOfEachPattern()
        Dim s As _１次方程式.Form93 = Nothing
        For m As Integer = 0 To 3
            ' fa1 = 1 would leave moncases 0 and 1 without a division row.
            Dim k As Integer = m
            Dim f As _１次方程式.Form91 = Ui.Problem("Button9", Forms.Form91, Function(d) d.moncase = k AndAlso d.fa1 <> 1)
            f.Button6.PerformClick()
            s = Forms.Form93
            s.Button1.PerformClick()
            ' The rule, one equation row (two for moncase 3) and the division, 30 px apart; the
            ' answer is drawn from 30 px below the division, its figures mostly in the next band.
            Dim dv As Integer = If(m = 3, 90, 60)
            For y As Integer = 0 To dv Step 30
                Assert.True(RowInk(s.PictureBox1.Image, y) > 30, "moncase " & m & ", row at " & y)
            Next
            Assert.True(RowInk(s.PictureBox1.Image, dv + 60) > 30, "moncase " & m & ", answer")
        Next
        For Each b In {s.Button2, s.Button3, s.Button4, s.Button5, s.Button6}
            b.PerformClick()
        Next
        Assert.True(Forms.Form16.Visible And Forms.Form17.Visible And Forms.Form26.Visible And Forms.Form27.Visible And Forms.Form28.Visible)
    End Sub

    <Fact>
    Sub EndDialogYesClearsSheetAndRestarts()
        Dim f = Problem(True)
        AnswerWhole(f, f.kota1.ToString)
        f.monsu = 31
        Answer(Sub() f.Button1.PerformClick(), "はい", "Yes")
        Assert.Equal(1, f.monsu)
        Assert.True(SlotHas(Forms.Form92.PictureBox1, 1, Color.Pink))
        Assert.False(SlotHas(Forms.Form92.PictureBox1, 1, Color.LightCyan))
    End Sub

    <Fact>
    Sub EnterMarksNoProblemTwiceNorOneWhoseSolutionWasShown()
        Dim f = Problem(True)
        AnswerWhole(f, f.kota1.ToString)
        Dim m = f.monsu
        PressEnter(f, "TextBox5")
        PressEnter(f, "Button1")
        Assert.Equal(m, f.monsu)
        Click(f, "Button1")
        Click(f, "Button6")
        Ctl(f, "TextBox5").Text = f.kota1.ToString
        PressEnter(f, "TextBox5")
        Assert.Equal(m, f.monsu)
        Assert.Equal("1", f.Label8.Text)
    End Sub
End Class
