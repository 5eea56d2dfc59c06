''' <summary>
''' Drill 8 (Form81, brackets and fractions) as the start menu opens it, with its record sheet
''' Form82, solution window Form83 and end picture Form84.
''' </summary>
Public Class Drill8Tests
    Implements IDisposable

    ''' <summary>
    ''' Reset runs after each fact, because xUnit disposes each test instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    Function Problem(want As Func(Of Object, Boolean)) As _１次方程式.Form81
        Return Ui.Problem("Button8", Forms.Form81, want)
    End Function

    <Fact>
    Sub MenuOpensDrill8AndMarksAnswers()
        ' kota3 other than 1 gives a fraction answer, which is entered as kota1 over kota3.
        Dim f = Problem(Function(d) d.kota3 <> 1)
        AnswerFraction(f, f.kota1, f.kota3)
        Assert.Equal("1", f.Label8.Text)
        Assert.True(SlotHas(Forms.Form82.PictureBox1, f.monsu - 1, Color.LightCyan))
        Click(f, "Button1")
        ' The right value plus one is always wrong, and it is typed as a decimal.
        AnswerWhole(f, (f.kota1 / f.kota3 + 1).ToString)
        Assert.Equal("1", f.Label13.Text)
        Assert.Equal(Color.Yellow.ToArgb, Panel(f).ToArgb)
        Assert.True(SlotHas(Forms.Form82.PictureBox1, f.monsu - 1, Color.Yellow))
    End Sub

    <Fact>
    Sub RightDecimalAnswerOpensNoSolutionWindow()
        ' The divisor-of-10000 rule keeps the decimal exact to four places. With CheckBox1
        ' checked, a right answer must not show Form83.
        Dim f = Problem(Function(d) d.kota3 <> 1 AndAlso 10000 Mod d.kota3 = 0)
        f.CheckBox1.Checked = True
        AnswerWhole(f, CDbl(f.kota1 / f.kota3).ToString("R"))
        Assert.Equal("1", f.Label8.Text)
        Assert.False(Forms.Form83.Visible)
    End Sub

    <Fact>
    Sub CoefficientsStayUnequalAndNonZero()
        ' fa1 = fa2 = −1 comes up about once in a thousand problems, so this finds a return of the
        ' slip about two times in three.
        Dim f = Problem(Nothing)
        For k As Integer = 1 To 1000
            ' Only moncase 0 and 1 problems are checked, and waru must not be 0 for them.
            If f.moncase <= 1 Then Assert.NotEqual(0, f.waru)
            AnswerWhole(f, "0.5")
            ' Resetting monsu to 1 keeps the run of 1000 away from 31 and the end.
            f.monsu = 1
            Click(f, "Button1")
        Next
    End Sub

    <Fact>
    Sub SolutionWindowDrawsItsRows()
        Dim f = Problem(Nothing)
        Click(f, "Button6")
        Forms.Form83.Button1.PerformClick()
        Dim b As New Bitmap(Forms.Form83.PictureBox1.Image)
        ' 「…倍すると」 at the top, the answer at the bottom.
        Assert.True(Inked(b.Clone(New Rectangle(0, 0, 380, 30), b.PixelFormat)) > 20)
        ' This band starts at 245 and is 60 tall, so the picture must reach at least 305 px down.
        Assert.True(Inked(b.Clone(New Rectangle(0, 245, 500, 60), b.PixelFormat)) > 20)
    End Sub

    <Fact>
    Sub EndPictureFadesInAndYesRestartsAndClosesIt()
        Dim f = Problem(Nothing)
        AnswerWhole(f, "0.5")
        f.monsu = 31
        ' At monsu 31, Button1 shows the picture Form84 rather than going straight to a dialog.
        Click(f, "Button1")
        Dim e = Forms.Form84
        Assert.True(e.Visible)
        Dim faded As Boolean
        ' The handler notes whether PictureBox1 already held an image when the form began to
        ' close.
        AddHandler e.FormClosing, Sub() faded = e.PictureBox1.Image IsNot Nothing
        Answer(Sub() e.Button1.PerformClick(), "はい", "Yes")
        ' And evaluates both operands: the image must have been set, and the form must be
        ' disposed.
        Assert.True(faded And e.IsDisposed)
        Assert.Equal(1, f.monsu)
        ' After the restart, slot 1 must no longer show the yellow of the wrong answer.
        Assert.False(SlotHas(Forms.Form82.PictureBox1, 1, Color.Yellow))
    End Sub

    <Fact>
    Sub EnterOnNextProblemButtonDoesNotMarkAgain()
        Dim f = Problem(Nothing)
        Ctl(f, "TextBox5").Text = "1"
        PressEnter(f, "TextBox5")
        Dim m = f.monsu
        ' An Enter aimed at Button1 after marking must leave monsu where it was.
        PressEnter(f, "Button1")
        Assert.Equal(m, f.monsu)
        Assert.Equal(1, CInt(f.Label8.Text) + CInt(f.Label13.Text))
    End Sub

    <Fact>
    Sub EndPictureShowPressedAgainDuringTheFadeAsksOnce()
        Dim f = Problem(Nothing)
        AnswerWhole(f, "0.5")
        f.monsu = 31
        Click(f, "Button1")
        Dim e = Forms.Form84
        ' This is a Windows Forms timer, whose Tick runs on the UI thread. Its click can therefore
        ' land while the dialog from the first click is pumping messages.
        Dim t As New Timer With {.Interval = 500}
        AddHandler t.Tick, Sub()
                               ' Stopping first makes the tick click only once.
                               t.Stop()
                               e.Button1.PerformClick()
                           End Sub
        ' Once the picture has closed, the restarted drill moves on to problem 5.
        AddHandler e.FormClosed, Sub() f.monsu = 5
        t.Start()
        ' The inner Answer clicks Button1 and says yes, and the outer one answers any second
        ' dialog with yes too.
        Answer(Sub() Answer(Sub() e.Button1.PerformClick(), "はい", "Yes"), "はい", "Yes")
        ' Five here means nothing set monsu back to 1 after the picture closed, so the restart ran
        ' only once.
        Assert.Equal(5, f.monsu)
    End Sub
End Class
