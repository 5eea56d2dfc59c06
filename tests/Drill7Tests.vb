''' <summary>
''' Drill 7 (Form71, brackets) as the start menu opens it with its caption Form85, its record
''' sheet Form72, solution window Form73 and end dialog Form74.
''' </summary>
Public Class Drill7Tests
    Implements IDisposable

    ''' <summary>
    ''' Reset runs after each fact, because xUnit disposes each test instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    Function Problem(want As Func(Of Object, Boolean)) As _１次方程式.Form71
        Return Ui.Problem("Button7", Forms.Form71, want)
    End Function

    ''' <summary>
    ''' Chooses whole entry when kota3 is 1 and fraction entry otherwise, so any problem gets its
    ''' right answer.
    ''' </summary>
    Sub AnswerRight(f As _１次方程式.Form71)
        If f.kota3 = 1 Then AnswerWhole(f, f.kota1.ToString) Else AnswerFraction(f, f.kota1, f.kota3)
    End Sub

    <Fact>
    Sub MenuOpensDrill7AndMarksAnswers()
        Dim f = Problem(Nothing)
        ' And evaluates both operands, so the drill and Form85 must both be visible.
        Assert.True(f.Visible And Forms.Form85.Visible)
        AnswerRight(f)
        Assert.Equal("1", f.Label8.Text)
        Assert.True(SlotHas(Forms.Form72.PictureBox1, f.monsu - 1, Color.LightCyan))
        Click(f, "Button1")
        ' The right value plus one is wrong whether the answer is whole or a fraction.
        AnswerWhole(f, (f.kota1 / f.kota3 + 1).ToString)
        Assert.Equal("1", f.Label13.Text)
        Assert.True(SlotHas(Forms.Form72.PictureBox1, f.monsu - 1, Color.Yellow))
    End Sub

    <Fact>
    Sub RightDecimalAnswerOpensNoSolutionWindow()
        ' The divisor-of-10000 rule keeps the decimal exact to four places.
        Dim f = Problem(Function(d) d.kota3 <> 1 AndAlso 10000 Mod d.kota3 = 0)
        f.CheckBox1.Checked = True
        AnswerWhole(f, CDbl(f.kota1 / f.kota3).ToString("R"))
        Assert.Equal("1", f.Label8.Text)
        Assert.False(Forms.Form73.Visible)
    End Sub

    <Fact>
    Sub BracketFreeProblemShowsItsOwnConstant()
        ' With fa1 = 0 the problem reads 0 = fa2·x + fa2·da2; two such problems that differ only
        ' in the left bracket's ba2 must look the same.
        Dim seen As New Dictionary(Of String, Tuple(Of Integer, Byte()))
        Dim f = Problem(Nothing)
        ' Up to 4000 problems are scanned for two moncase 1 problems with fa1 = 0, the same fa2
        ' and da2, and different ba2.
        For k As Integer = 1 To 4000
            If f.moncase = 1 AndAlso f.fa1 = 0 Then
                Dim key = f.fa2 & " " & f.da2
                Dim ms As New IO.MemoryStream
                f.PictureBox1.Image.Save(ms, Imaging.ImageFormat.Png)
                ' The key ignores ba2, so a hit with a different ba2 must give a PNG byte for byte
                ' equal to the stored one.
                If seen.ContainsKey(key) AndAlso seen(key).Item1 <> f.ba2 Then
                    Assert.Equal(seen(key).Item2, ms.ToArray)
                    Exit Sub
                End If
                ' Each sighting overwrites the entry, so the latest ba2 and picture for that key
                ' are compared next time.
                seen(key) = Tuple.Create(f.ba2, ms.ToArray)
            End If
            AnswerWhole(f, "0.5")
            ' Resetting monsu to 1 keeps it well below 31, the value the end-dialog tests use to
            ' reach the end.
            f.monsu = 1
            Click(f, "Button1")
        Next
        ' This is reached only when no matching pair came up in the 4000 problems.
        Assert.True(False, "no two such problems came up")
    End Sub

    <Fact>
    Sub SolutionWindowDrawsRowsForEachPattern()
        For m As Integer = 0 To 2
            Dim f = Problem(Function(d) d.moncase = m)
            Click(f, "Button6")
            Forms.Form73.Button1.PerformClick()
            Dim b As New Bitmap(Forms.Form73.PictureBox1.Image)
            ' 「かっこをはずすと」 at the top, the answer at the bottom.
            Assert.True(Inked(b.Clone(New Rectangle(0, 0, 380, 30), b.PixelFormat)) > 20)
            Assert.True(Inked(b.Clone(New Rectangle(0, 175, 500, 60), b.PixelFormat)) > 20)
            ' Reset between patterns makes each pass reopen the drill from the menu.
            Reset()
        Next
    End Sub

    <Fact>
    Sub EndDialogYesRestartsAtSlot1AndNoClosesTheCaption()
        Dim f = Problem(Nothing)
        Click(f, "Button6")
        f.monsu = 31
        Answer(Sub() Click(f, "Button1"), "はい", "Yes")
        Assert.Equal(1, f.monsu)
        Assert.True(SlotHas(Forms.Form72.PictureBox1, 1, Color.Pink))
        ' The caption is held in a variable so that the check below looks at the very instance
        ' that was open.
        Dim caption = Forms.Form85
        f.monsu = 31
        Answer(Sub() Click(f, "Button1"), "いいえ", "No")
        Assert.True(f.IsDisposed And caption.IsDisposed)
    End Sub

    <Fact>
    Sub EnterOnNextProblemButtonMarksNothing()
        Forms.Form1.Show()
        Forms.Form1.Button7.PerformClick()
        ' An Enter on Button1 at the first problem, before any answer, comes before the drill is
        ' reached through Problem.
        PressEnter(Forms.Form71, "Button1")
        Dim f = Problem(Nothing)
        AnswerRight(f)
        Dim m = f.monsu
        ' After the right answer, an Enter aimed at Button1 must neither move monsu nor add to
        ' Label8.
        PressEnter(f, "Button1")
        Assert.Equal(m, f.monsu)
        Assert.Equal("1", f.Label8.Text)
    End Sub
End Class
