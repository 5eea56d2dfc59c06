''' <summary>
''' Drill 6 (Form61, decimal coefficients) as the start menu opens it, with its record sheet
''' Form62, solution window Form63 and end dialog Form64.
''' </summary>
Public Class Drill6Tests
    Implements IDisposable

    ''' <summary>
    ''' Reset runs after each fact, because xUnit disposes each test instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    Function Problem(want As Func(Of Object, Boolean)) As _１次方程式.Form61
        Return Ui.Problem("Button6", Forms.Form61, want)
    End Function

    <Fact>
    Sub MenuOpensDrill6AndMarksAnswers()
        ' The divisor-of-10000 rule keeps the decimal of kota1 / kota3 to four places, so the same
        ' kind of problem serves both the fraction and the decimal answer.
        Dim f = Problem(Function(d) d.kota3 <> 1 AndAlso 10000 Mod d.kota3 = 0)
        Assert.True(f.Visible)
        AnswerFraction(f, f.kota1, f.kota3)
        Assert.Equal("1", f.Label8.Text)
        Assert.True(SlotHas(Forms.Form62.PictureBox1, f.monsu - 1, Color.LightCyan))
        Click(f, "Button1")
        ' After Button1, NextProblem repeats until another problem with such a terminating decimal
        ' comes up.
        Do Until f.kota3 <> 1 AndAlso 10000 Mod f.kota3 = 0
            NextProblem(f)
        Loop
        AnswerWhole(f, CDbl(f.kota1 / f.kota3).ToString("R"))
        Assert.Equal("2", f.Label8.Text)
        Click(f, "Button1")
        ' With Integer operands, / gives a Double. The typed value is the answer plus one, for
        ' example 3/4 gives "1.75", so it is always wrong.
        AnswerWhole(f, (f.kota1 / f.kota3 + 1).ToString)
        Assert.Equal("1", f.Label13.Text)
        Assert.Equal(Color.Yellow.ToArgb, Panel(f).ToArgb)
        Assert.True(SlotHas(Forms.Form62.PictureBox1, f.monsu - 1, Color.Yellow))
    End Sub

    <Fact>
    Sub EnterMarksTheFractionTypedAfterAnEmptyEnter()
        Dim f = Problem(Function(d) d.kota3 <> 1)
        Click(f, "Button5")
        ' An Enter on the empty TextBox7 comes first and must not spoil the problem for the answer
        ' typed afterwards.
        PressEnter(f, "TextBox7")
        ' The sign is not typed into the box. Button4 is clicked instead when kota1 is negative,
        ' and the box gets only the absolute value.
        If f.kota1 < 0 Then Click(f, "Button4")
        Ctl(f, "TextBox7").Text = Math.Abs(f.kota1).ToString
        Ctl(f, "TextBox6").Text = f.kota3.ToString
        PressEnter(f, "TextBox6")
        Assert.Equal("1", f.Label8.Text)
    End Sub

    <Fact>
    Sub SolutionWindowDrawsItsRowsAndOpensSteps()
        Dim f = Problem(Nothing)
        Click(f, "Button6")
        Dim s = Forms.Form63
        s.Button1.PerformClick()
        ' The rows run from 「式を…倍すると」 at the top to the answer at the bottom.
        Dim b As New Bitmap(s.PictureBox1.Image)
        Assert.True(Inked(b.Clone(New Rectangle(0, 0, 380, 30), b.PixelFormat)) > 20)
        ' This band starts at 175 and is 60 tall, so the picture must reach at least 235 px down.
        Assert.True(Inked(b.Clone(New Rectangle(0, 175, 500, 60), b.PixelFormat)) > 20)
        s.Button7.PerformClick()
        Assert.True(Forms.Form56.Visible)
    End Sub

    <Fact>
    Sub EndDialogYesRestartsAndNoCloses()
        Dim f = Problem(Nothing)
        ' The solution is opened without answering, and monsu at 31 still leads Button1 to the end
        ' dialog.
        Click(f, "Button6")
        f.monsu = 31
        Answer(Sub() Click(f, "Button1"), "はい", "Yes")
        Assert.Equal(1, f.monsu)
        Assert.True(SlotHas(Forms.Form62.PictureBox1, 1, Color.Pink))
        ' The same form is driven to the end a second time, and this time no must dispose it.
        f.monsu = 31
        Answer(Sub() Click(f, "Button1"), "いいえ", "No")
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Sub EnterAfterMarkingByButtonDoesNotMarkAgain()
        Dim f = Problem(Nothing)
        AnswerWhole(f, "1")
        Dim m = f.monsu
        ' The answer was marked by the button, so this Enter must not mark it again.
        PressEnter(f, "TextBox5")
        Assert.Equal(m, f.monsu)
        Assert.Equal(1, CInt(f.Label8.Text) + CInt(f.Label13.Text))
    End Sub
End Class
