''' <summary>
''' Drill 4 (Form41) as the start menu opens it, with its record sheet Form42, solution window
''' Form43 and end dialog Form44.
''' </summary>
Public Class Drill4Tests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>Opens drill 4 from the menu, at a problem with a fraction answer if asked.</summary>
    Function Problem(Optional fraction As Boolean = False) As _１次方程式.Form41
        Return Ui.Problem("Button4", Forms.Form41, Function(f) Not fraction OrElse f.kota3 <> 1)
    End Function

    <Fact>
    Sub MenuOpensDrill4()
        Dim f = Problem()
        Assert.True(f.Visible)
        Assert.Equal("1", f.Label6.Text)
        Assert.True(Forms.Form42.Visible)
    End Sub

    <Fact>
    Sub RightFractionAndWrongAnswerAreCountedAndRecorded()
        Dim f = Problem(True)
        ' A skip on the way leaves the problem in slot 2, not 1.
        Dim n As Integer = f.monsu
        AnswerFraction(f, f.kota1, f.kota3)
        Assert.Equal(Color.LightCyan.ToArgb, Panel(f).ToArgb)
        ' Answers lie between -18 and 18, so 100 is always wrong.
        f.Button1.PerformClick()
        AnswerWhole(f, "100")
        Assert.Equal(Color.Yellow.ToArgb, Panel(f).ToArgb)
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("1", f.Label13.Text)
        ' The rate counts the problems skipped on the way to a fraction one, too.
        Assert.Equal((100 / CInt(f.Label6.Text)).ToString, f.Label10.Text)
        Assert.True(SlotHas(Forms.Form42.PictureBox1, n, Color.LightCyan))
        Assert.True(SlotHas(Forms.Form42.PictureBox1, n + 1, Color.Yellow))
    End Sub

    <Fact>
    Sub SolutionWindowDrawsItsRowsAndOpensLessons()
        Dim f = Problem()
        f.Button6.PerformClick()
        Dim s = Forms.Form43
        Assert.True(s.Visible)
        s.Button1.PerformClick()
        ' Five rows 35 pixels apart: equation, 移項 caption, transposed line, (fa1-fa2)x, x.
        Dim img As New Bitmap(s.PictureBox1.Image)
        For r As Integer = 0 To 4
            Assert.True(Inked(img.Clone(New Rectangle(0, r * 35, 350, 35), img.PixelFormat)) > 20, "row " & r)
        Next
        For Each b In {s.Button2, s.Button3, s.Button4, s.Button5, s.Button6, s.Button7}
            b.PerformClick()
        Next
        Assert.True(Forms.Form16.Visible And Forms.Form17.Visible And Forms.Form26.Visible And Forms.Form27.Visible And Forms.Form28.Visible And Forms.Form56.Visible)
    End Sub

    <Fact>
    Sub EndDialogYesClearsSheetAndRestarts()
        Dim f = Problem()
        AnswerWhole(f, "100")
        f.monsu = 31
        Answer(Sub() f.Button1.PerformClick(), "はい", "Yes")
        Assert.Equal(1, f.monsu)
        Assert.True(SlotHas(Forms.Form42.PictureBox1, 1, Color.Pink))
        Assert.False(SlotHas(Forms.Form42.PictureBox1, 1, Color.Yellow))
    End Sub
End Class
