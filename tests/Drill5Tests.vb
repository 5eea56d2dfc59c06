''' <summary>
''' Drill 5 (Form51, 分数の1次方程式) as the start menu opens it, with its record sheet Form52,
''' solution window Form53 and end dialog Form54.
''' </summary>
Public Class Drill5Tests
    Implements IDisposable

    ''' <summary>
    ''' Reset runs after each fact, because xUnit disposes each test instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>Opens drill 5 from the menu, at a problem for which want holds.</summary>
    Function Problem(Optional want As Func(Of Object, Boolean) = Nothing) As _１次方程式.Form51
        ' want is passed on unchanged, Nothing included. The tests below pass either a filter or
        ' nothing.
        Return Ui.Problem("Button5", Forms.Form51, want)
    End Function

    <Fact>
    Sub MenuOpensDrill5AndMarksRightFraction()
        ' kota3 other than 1 asks for an answer that needs a fraction.
        Dim f = Problem(Function(d) d.kota3 <> 1)
        Assert.True(f.Visible)
        AnswerFraction(f, f.kota1, f.kota3)
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("0", f.Label13.Text)
        ' A skip leaves the skipped problem in slot 1, so the answer lands in slot 1 or 2.
        Assert.True(SlotHas(Forms.Form52.PictureBox1, f.monsu - 1, Color.LightCyan))
    End Sub

    <Fact>
    Sub RightDecimalIsMarkedWithoutSolutionWindow()
        ' A kota3 that divides 10000 keeps the decimal to four places, for example 7/16 = 0.4375,
        ' so the typed value is exact.
        Dim f = Problem(Function(d) d.kota3 <> 1 AndAlso 10000 Mod d.kota3 = 0)
        ' With CheckBox1 checked, a right answer must leave Form53 hidden, while a wrong answer in
        ' the next test must show it.
        f.CheckBox1.Checked = True
        AnswerWhole(f, CDbl(f.kota1 / f.kota3).ToString("R"))
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal(Color.LightCyan.ToArgb, Panel(f).ToArgb)
        Assert.False(Forms.Form53.Visible)
    End Sub

    <Fact>
    Sub WrongAnswerIsCountedAndOpensSolutionWindow()
        Dim f = Problem(Function(d) d.kota3 = 1)
        f.CheckBox1.Checked = True
        ' kota3 is 1, so kota1 + 1 is a whole number other than the answer.
        AnswerWhole(f, (f.kota1 + 1).ToString)
        Assert.Equal("0", f.Label8.Text)
        Assert.Equal("1", f.Label13.Text)
        Assert.Equal(Color.Yellow.ToArgb, Panel(f).ToArgb)
        Assert.True(SlotHas(Forms.Form52.PictureBox1, f.monsu - 1, Color.Yellow))
        Assert.True(Forms.Form53.Visible)
    End Sub

    <Fact>
    Sub SolutionWindowDrawsItsRows()
        Dim f = Problem()
        f.Button6.PerformClick()
        Dim s = Forms.Form53
        Assert.True(s.Visible)
        s.Button1.PerformClick()
        ' The six steps sit 35 pixels apart from the top of the canvas.
        Dim b As New Bitmap(s.PictureBox1.Image)
        ' Six bands 500 wide and 35 tall are cut with Clone, so the picture must be at least 500
        ' by 210.
        For k As Integer = 0 To 5
            Assert.True(Inked(b.Clone(New Rectangle(0, 35 * k, 500, 35), b.PixelFormat)) > 10, "row " & k)
        Next
        For Each l In {s.Button2, s.Button3, s.Button4, s.Button5, s.Button6, s.Button7}
            l.PerformClick()
        Next
        Assert.True(Forms.Form16.Visible And Forms.Form17.Visible And Forms.Form26.Visible And Forms.Form27.Visible And Forms.Form28.Visible And Forms.Form56.Visible)
    End Sub

    <Fact>
    Sub EndDialogYesClearsSheetAndRestarts()
        Dim f = Problem(Function(d) d.kota3 <> 1)
        AnswerFraction(f, f.kota1, f.kota3)
        ' After a skip the answer may sit in slot 2 rather than 1. The slot is noted before monsu
        ' is forced to 31, so the check below looks at the slot that was actually filled.
        Dim answered As Integer = f.monsu - 1
        f.monsu = 31
        Answer(Sub() f.Button1.PerformClick(), "はい", "Yes")
        Assert.Equal(1, f.monsu)
        Assert.True(SlotHas(Forms.Form52.PictureBox1, 1, Color.Pink))
        Assert.False(SlotHas(Forms.Form52.PictureBox1, answered, Color.LightCyan))
    End Sub

    <Fact>
    Sub EnterMarksNeitherAgainFromNextProblemButtonNorAfterTheSolution()
        Dim f = Problem()
        Ctl(f, "TextBox5").Text = "1"
        PressEnter(f, "TextBox5")
        Dim m = f.monsu
        ' An Enter aimed at Button1 after marking must not move monsu.
        PressEnter(f, "Button1")
        Assert.Equal(m, f.monsu)
        Click(f, "Button1")
        Click(f, "Button6")
        Ctl(f, "TextBox5").Text = "1"
        ' This problem has already had its solution opened with Button6, so Enter must not mark
        ' it. The two counts together stay at the single answer made earlier.
        PressEnter(f, "TextBox5")
        Assert.Equal(m, f.monsu)
        Assert.Equal(1, CInt(f.Label8.Text) + CInt(f.Label13.Text))
    End Sub
End Class
