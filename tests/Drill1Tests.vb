''' <summary>
''' Drill 1 (Form11) as the start menu opens it, with its record sheet Form12, solution window
''' Form13 and end dialog Form14.
''' </summary>
Public Class Drill1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each fact and disposes it afterwards, so Reset runs after
    ''' every test in this class, even when an assert has failed part way through.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>Opens drill 1 from the menu, at a problem with a whole (or fraction) answer.</summary>
    Function Problem(whole As Boolean) As _１次方程式.Form11
        ' kota3 is 1 exactly when the answer is whole, so comparing that Boolean with whole picks
        ' a whole answer for True and any other kota3 for False.
        Return Ui.Problem("Button1", Forms.Form11, Function(f) (f.kota3 = 1) = whole)
    End Function

    <Fact>
    Sub MenuOpensDrill1AndMarksWholeAnswers()
        Dim f = Problem(True)
        Assert.True(f.Visible)
        ' Because kota3 is 1 here, the text of kota1 alone is the right answer.
        AnswerWhole(f, f.kota1.ToString)
        ' Label8 holds the right-answer count and Label13 the wrong-answer count, so one right
        ' answer must read 1 and 0.
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("0", f.Label13.Text)
        ' The answered problem lands in its slot, coloured as right.
        Assert.True(SlotHas(Forms.Form12.PictureBox1, f.monsu - 1, Color.LightCyan))
    End Sub

    <Fact>
    Sub FractionAnswerIsMarkedRightAndWrongOneCounted()
        Dim f = Problem(False)
        ' kota1 over kota3 is the right fraction, while kota1 + 1 over kota3 below is off by
        ' 1/kota3. For example, 3/4 becomes 4/4.
        AnswerFraction(f, f.kota1, f.kota3)
        Assert.Equal("1", f.Label8.Text)
        f = Problem(False)
        AnswerFraction(f, f.kota1 + 1, f.kota3)
        Assert.Equal("1", f.Label13.Text)
        ' Yellow marks a wrong answer and light cyan a right one, in both the drill's panel and
        ' the record sheet.
        Assert.Equal(Color.Yellow.ToArgb, Panel(f).ToArgb)
        ' monsu has already moved past the answered problem, so its slot is monsu - 1.
        Assert.True(SlotHas(Forms.Form12.PictureBox1, f.monsu - 1, Color.Yellow))
    End Sub

    <Fact>
    Sub EmptyAnswerIsNotScored()
        Dim f = Problem(True)
        f.Button2.PerformClick()
        Assert.Equal("0", f.Label8.Text)
        Assert.Equal("0", f.Label13.Text)
        Assert.True(f.Button2.Visible)
    End Sub

    <Fact>
    Sub EarlierDecimalAnswerIsWrongForWholeNumberProblem()
        ' Finds a problem that takes decimals, then a whole-number one whose answer differs, and
        ' types the earlier problem's decimal value.
        Dim f = Problem(False)
        ' earlier stays 0 until a problem with moncase 3 or more is seen, and the loop will not
        ' stop while it is 0.
        Dim earlier As Double
        Do
            ' syod / syof gives that problem's value as a Double, for example 7 / 4 = 1.75. A
            ' later moncase 3+ problem overwrites it, so the latest one is kept.
            If f.moncase >= 3 Then earlier = f.syod / f.syof
            ' The loop stops only at a moncase 0 or 1 problem whose kota1 differs from earlier. A
            ' non-whole earlier can never equal a whole kota1.
            NextProblem(f)
        Loop Until f.moncase <= 1 AndAlso earlier <> 0 AndAlso earlier <> f.kota1
        ' The "R" round-trip format writes the Double so that it parses back to the same value,
        ' for example 1.75 as "1.75".
        AnswerWhole(f, earlier.ToString("R"))
        Assert.Equal("1", f.Label13.Text)
    End Sub

    <Fact>
    Sub Moncase2TakesItsOwnDecimal()
        ' A kota3 that divides 10000 (2^4·5^4) gives a quotient with at most four decimal places,
        ' for example 3/8 = 0.375, so the typed decimal is exact.
        Dim f As _１次方程式.Form11 = Ui.Problem("Button1", Forms.Form11, Function(d) d.moncase = 2 AndAlso d.kota3 <> 1 AndAlso 10000 Mod d.kota3 = 0)
        AnswerWhole(f, CDbl(f.kota1 / f.kota3).ToString("R"))
        Assert.Equal("1", f.Label8.Text)
    End Sub

    <Fact>
    Sub FractionRightSideIsNeverOne()
        Dim f = Problem(False)
        For k As Integer = 1 To 200
            ' The assert fails only when da1s is 1 and da1u is 1 or -1 at the same time.
            If f.moncase = 5 Then Assert.False(Math.Abs(f.da1u) = 1 And f.da1s = 1)
            NextProblem(f)
        Next
    End Sub

    <Fact>
    Sub SolutionWindowDrawsItsSteps()
        Dim f = Problem(True)
        f.Button6.PerformClick()
        Dim s = Forms.Form13
        Assert.True(s.Visible)
        ' Button1 of Form13 draws onto PictureBox1, which must then hold more than 100 by Inked's
        ' count.
        s.Button1.PerformClick()
        Assert.True(Inked(s.PictureBox1.Image) > 100)
        For Each b In {s.Button2, s.Button3, s.Button4, s.Button5, s.Button6}
            b.PerformClick()
        Next
        ' And evaluates every operand, so each of the five forms must be visible for this to pass.
        Assert.True(Forms.Form16.Visible And Forms.Form17.Visible And Forms.Form26.Visible And Forms.Form27.Visible And Forms.Form28.Visible)
    End Sub

    <Fact>
    Sub EndDialogYesClearsSheetAndRestarts()
        Dim f = Problem(True)
        AnswerWhole(f, f.kota1.ToString)
        ' With monsu at 31, the next Button1 click reaches the end dialog. Answer is given both
        ' the Japanese and the English yes caption.
        f.monsu = 31
        Answer(Sub() f.Button1.PerformClick(), "はい", "Yes")
        Assert.Equal(1, f.monsu)
        ' After yes, slot 1 must show pink and no longer the light cyan of the answer made just
        ' before.
        Assert.True(SlotHas(Forms.Form12.PictureBox1, 1, Color.Pink))
        Assert.False(SlotHas(Forms.Form12.PictureBox1, 1, Color.LightCyan))
    End Sub

    <Fact>
    Sub LeastCommonMultiple()
        Forms.Form1.Show()
        ' Button10 on Form1 opens Form95.
        Forms.Form1.Button10.PerformClick()
        Forms.Form95.Button1.PerformClick()
        ' With the boxes as they start, Button1 must give 180.
        Assert.Equal("180", Forms.Form95.Label1.Text)
    End Sub

    <Fact>
    Sub LeastCommonMultipleOfLargeDivisorsAndProducts()
        Forms.Form1.Show()
        Forms.Form1.Button10.PerformClick()
        Dim f = Forms.Form95
        ' A common divisor above 100 is divided out whole.
        f.TextBox1.Text = "120" : f.TextBox2.Text = "120" : f.TextBox3.Text = "120" : f.TextBox4.Text = "120"
        ' Four equal values give that value itself, 120.
        f.Button1.PerformClick()
        Assert.Equal("120", f.Label1.Text)
        ' Four coprime numbers whose product passes even the Long range.
        f.TextBox1.Text = "99991" : f.TextBox2.Text = "99989" : f.TextBox3.Text = "99971" : f.TextBox4.Text = "99961"
        f.Button1.PerformClick()
        ' The product is near 1e20, above Long.MaxValue of about 9.22e18, so all 20 digits must
        ' appear exactly.
        Assert.Equal("99912025897064911969", f.Label1.Text)
    End Sub

    <Fact>
    Sub LeastCommonMultipleWithAnEmptyBoxKeepsTheLastResult()
        Forms.Form1.Show()
        Forms.Form1.Button10.PerformClick()
        Forms.Form95.Button1.PerformClick()
        Forms.Form95.TextBox2.Text = ""
        ' The first click gave 180 from the starting boxes. With TextBox2 emptied, this second
        ' click must leave that 180 showing.
        Forms.Form95.Button1.PerformClick()
        Assert.Equal("180", Forms.Form95.Label1.Text)
    End Sub
End Class
