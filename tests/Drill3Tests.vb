''' <summary>
''' Drill 3 (Form31) as the start menu opens it, with its record sheet Form32, solution window
''' Form33 and end dialog Form34.
''' </summary>
Public Class Drill3Tests
    Implements IDisposable

    ''' <summary>
    ''' Reset runs after each fact, because xUnit disposes each test instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>Opens drill 3 from the menu at its first problem.</summary>
    Function Problem() As _１次方程式.Form31
        ' Unlike the other drills' helpers, no predicate is passed, so the test takes whatever
        ' problem the menu opens at.
        Return Ui.Problem("Button3", Forms.Form31)
    End Function

    <Fact>
    Sub MenuOpensDrill3()
        Dim f = Problem()
        Assert.True(f.Visible)
        Assert.Equal("1", f.Label6.Text)
    End Sub

    <Fact>
    Sub RightAndWrongAnswersAreMarkedCountedAndRecorded()
        Dim f = Problem()
        AnswerWhole(f, f.kota1.ToString)
        ' Button1 moves to the next problem. The slot checks below expect the first answer in slot
        ' 1 and the second in slot 2.
        f.Button1.PerformClick()
        AnswerWhole(f, (f.kota1 + 1).ToString)
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("1", f.Label13.Text)
        Assert.Equal(Color.Yellow.ToArgb, Panel(f).ToArgb)
        Assert.True(SlotHas(Forms.Form32.PictureBox1, 1, Color.LightCyan))
        Assert.True(SlotHas(Forms.Form32.PictureBox1, 2, Color.Yellow))
    End Sub

    <Fact>
    Sub LoneMinusIsNotMarkedAndEnterThenMarksTheTypedAnswer()
        Dim f = Problem()
        Ctl(f, "TextBox5").Text = "-"
        ' A lone minus must not count as a wrong answer: Label13 stays 0, and the problem stays
        ' open for the next Enter.
        PressEnter(f, "TextBox5")
        Assert.Equal("0", f.Label13.Text)
        Ctl(f, "TextBox5").Text = f.kota1.ToString
        ' The same box, now holding kota1, is marked on Enter, which shows the earlier Enter left
        ' the problem unanswered.
        PressEnter(f, "TextBox5")
        Assert.Equal("1", f.Label8.Text)
    End Sub

    <Fact>
    Sub SolutionWindowDrawsItsRows()
        Dim f = Problem()
        f.Button6.PerformClick()
        Dim s = Forms.Form33
        Assert.True(s.Visible)
        s.Button1.PerformClick()
        ' The equation, the instruction, the transposed line and the collected line sit 35 px
        ' apart from the top; x = kota1 follows at 140.
        Dim img As New Bitmap(s.PictureBox1.Image)
        ' Each band is 350 by 35 and is cut out with Clone, which throws if the rectangle runs
        ' past the image. The picture must therefore be at least 350 wide and 175 tall.
        For Each y In {0, 35, 70, 105, 140}
            Assert.True(Inked(img.Clone(New Rectangle(0, y, 350, 35), img.PixelFormat)) > 10, "row at " & y)
        Next
        ' Form33 has six such buttons, one more than Form13, and Form56 joins the forms that must
        ' open.
        For Each b In {s.Button2, s.Button3, s.Button4, s.Button5, s.Button6, s.Button7}
            b.PerformClick()
        Next
        Assert.True(Forms.Form16.Visible And Forms.Form17.Visible And Forms.Form26.Visible And Forms.Form27.Visible And Forms.Form28.Visible And Forms.Form56.Visible)
    End Sub

    <Fact>
    Sub EndDialogYesClearsSheetAndRestarts()
        Dim f = Problem()
        AnswerWhole(f, f.kota1.ToString)
        ' Setting monsu to 31 makes the next Button1 click reach the end dialog.
        f.monsu = 31
        Answer(Sub() f.Button1.PerformClick(), "はい", "Yes")
        Assert.Equal(1, f.monsu)
        Assert.True(SlotHas(Forms.Form32.PictureBox1, 1, Color.Pink))
        Assert.False(SlotHas(Forms.Form32.PictureBox1, 1, Color.LightCyan))
    End Sub

    <Fact>
    Sub EndDialogNoClosesDrill3()
        Dim f = Problem()
        AnswerWhole(f, f.kota1.ToString)
        f.monsu = 31
        Answer(Sub() f.Button1.PerformClick(), "いいえ", "No")
        ' Answering no must dispose the drill form itself.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Sub EnterOnNextProblemButtonDoesNotMarkAgain()
        Dim f = Problem()
        Ctl(f, "TextBox5").Text = f.kota1.ToString
        PressEnter(f, "TextBox5")
        Dim m = f.monsu
        ' The answer was already marked by Enter in TextBox5. A second Enter, with Button1 named
        ' as its target, must neither move monsu nor add to Label8.
        PressEnter(f, "Button1")
        Assert.Equal(m, f.monsu)
        Assert.Equal("1", f.Label8.Text)
    End Sub
End Class
