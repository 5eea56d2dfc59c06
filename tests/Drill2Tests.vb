''' <summary>
''' Drill 2 (Form21) as the start menu opens it, with its record sheet Form22, solution window
''' Form23 and end dialog Form24.
''' </summary>
Public Class Drill2Tests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>Opens drill 2 from the menu, at a problem of the given moncase (any if -1).</summary>
    Function Problem(Optional moncase As Integer = -1) As _１次方程式.Form21
        Return Ui.Problem("Button2", Forms.Form21, Function(f) moncase = -1 OrElse f.moncase = moncase)
    End Function

    ''' <summary>Whether the band of rows y to y + 34 of an image holds ink.</summary>
    Function RowInked(img As Image, y As Integer) As Boolean
        Dim b As New Bitmap(img)
        For x As Integer = 0 To b.Width - 1
            For k As Integer = y To y + 34
                Dim c As Color = b.GetPixel(x, k)
                If c.A > 0 AndAlso Not (c.R > 240 AndAlso c.G > 240 AndAlso c.B > 240) Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Sub MenuOpensDrill2()
        Dim f = Problem()
        Assert.True(f.Visible)
        Assert.Equal("1次方程式2", Forms.Form1.Button2.Text)
        Assert.Equal("次の問題", f.Button1.Text)
    End Sub

    <Fact>
    Sub RightAndWrongAnswersAreCountedAndRecorded()
        Dim f = Problem()
        AnswerWhole(f, f.kota1.ToString)
        f.Button1.PerformClick()
        AnswerWhole(f, (f.kota1 + 1).ToString)
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("1", f.Label13.Text)
        Assert.Equal("50", f.Label10.Text)
        Assert.True(SlotHas(Forms.Form22.PictureBox1, 1, Color.LightCyan))
        Assert.True(SlotHas(Forms.Form22.PictureBox1, 2, Color.Yellow))
        Assert.Equal(3, f.monsu)
    End Sub

    <Fact>
    Sub WrongWholeAnswerShowsMistakePanel()
        Dim f = Problem()
        AnswerWhole(f, (f.kota1 + 1).ToString)
        Assert.Equal(Color.Yellow.ToArgb, Panel(f).ToArgb)
    End Sub

    <Fact>
    Sub SolutionWindowDrawsItsRowsForBothPatterns()
        For Each m In {0, 1}
            Dim f = Problem(m)
            f.Button6.PerformClick()
            Dim s = Forms.Form23
            Assert.True(s.Visible)
            s.Button1.PerformClick()
            ' Equation, instruction, transposed line, (fa1 − fa2)x = da1 − ba1 and the answer.
            For y As Integer = 0 To 140 Step 35
                Assert.True(RowInked(s.PictureBox1.Image, y), "moncase " & m & ", row at " & y)
            Next
            Reset()
        Next
    End Sub

    <Fact>
    Sub EndDialogYesClearsSheetAndRestarts()
        Dim f = Problem()
        AnswerWhole(f, f.kota1.ToString)
        f.monsu = 31
        Answer(Sub() f.Button1.PerformClick(), "はい", "Yes")
        Assert.Equal(1, f.monsu)
        Assert.True(SlotHas(Forms.Form22.PictureBox1, 1, Color.Pink))
        Assert.False(SlotHas(Forms.Form22.PictureBox1, 1, Color.LightCyan))
    End Sub

    <Fact>
    Sub EnterAfterMarkingByButtonDoesNotMarkAgain()
        Dim f = Problem()
        AnswerWhole(f, "1")
        Dim m = f.monsu
        PressEnter(f, "TextBox5")
        Assert.Equal(m, f.monsu)
        Assert.Equal(1, CInt(f.Label8.Text) + CInt(f.Label13.Text))
    End Sub
End Class
