''' <summary>
''' The balance lessons Form16 and Form17, as drill 1's solution window opens them.
''' </summary>
Public Class LessonTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes each test-class instance after its test, so every test ends with all forms
    ''' closed and the next test gets fresh default instances.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>Raises a control's mouse event as a user's click or hover would.</summary>
    Sub Raise(c As Control, name As String, args As EventArgs)
        ' The protected OnMouseClick or OnMouseHover is looked up on Control and invoked on c, so
        ' the form's handlers run as they would for a real mouse; an unknown name makes GetMethod
        ' return Nothing and Invoke throw.
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {args})
    End Sub

    ''' <summary>Picks an item up with a click and drops it by resting on a pan.</summary>
    Sub Place(item As Control, pan As Control)
        ' The click must come first, because a hover only drops whatever the click picked up.
        Raise(item, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Raise(pan, "OnMouseHover", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Opens Form13 through drill 1's Button6, then presses the given lesson button there.
    ''' </summary>
    Function Lesson(button As String) As Form
        Dim f = Ui.Problem("Button1", Forms.Form11)
        Click(f, "Button6")
        Click(Forms.Form13, button)
        ' "Button2" maps to Form16 and any other name to Form17; the CType gives both branches the
        ' common type Form.
        Return If(button = "Button2", CType(Forms.Form16, Form), Forms.Form17)
    End Function

    <Fact>
    Sub BalanceShowsEquationOfEqualMassesAndResets()
        Dim b = Forms.Form16
        Lesson("Button2")
        ' A ￥ bag (A) on the left, a ＄ bag (B) on the right: 11 g each.
        Place(b.PictureBox12, b.PictureBox4)
        Place(b.PictureBox18, b.PictureBox5)
        b.Button1.PerformClick()
        Assert.Equal("A=B", b.Label4.Text)
        Assert.Equal("分銅0，￥袋1，＄袋0，ﾕｰﾛ袋0", b.Label1.Text)
        ' Adding a third item after judging must clear the verdict and restore Button1's caption.
        Place(b.PictureBox6, b.PictureBox4)
        b.Button1.PerformClick()
        Assert.Equal("", b.Label4.Text)
        Assert.Equal("判定結果", b.Button1.Text)
        b.Button2.PerformClick()
        Assert.Equal("", b.Label1.Text)
        Assert.Equal("", b.Label2.Text)
    End Sub

    <Fact>
    Sub AllFiveDemonstrationsPlayAndShowProperties()
        Dim d = Forms.Form17
        Lesson("Button3")
        ' A delay of "0" lets each demonstration finish within PerformClick.
        d.TextBox1.Text = "0"
        For Each b In {d.Button3, d.Button5, d.Button6, d.Button7}
            b.PerformClick()
            Assert.Equal("確認済", b.Text)
        Next
        Assert.False(Forms.Form27.Visible)
        d.Button8.PerformClick()
        Assert.True(Forms.Form27.Visible)
    End Sub

    <Fact>
    Sub DemonstrationIsNeitherRestartedNorResetWhileItPlaysAndAClosePutsOffToItsEnd()
        Dim d = Forms.Form17
        Lesson("Button3")
        d.TextBox1.Text = "0"
        ' The tick fires while Button3's demonstration is still inside PerformClick, so the
        ' demonstration must keep pumping messages for this timer to run at all.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The timer stops first so these three actions run only once.
                               t.Stop()
                               d.Button2.PerformClick()
                               d.Button5.PerformClick()
                               d.Close()
                           End Sub
        Dim captions As String = ""
        ' Captions are read on close: Button3 already 確認済 and Button5 still 性質2 show the close
        ' waited for the end, and Button5 never started.
        AddHandler d.FormClosed, Sub() captions = d.Button3.Text & d.Button5.Text
        t.Start()
        d.Button3.PerformClick()
        Assert.True(d.IsDisposed)
        Assert.Equal("確認済性質2", captions)
    End Sub

    <Fact>
    Sub EmptiedDelayBoxPlaysWithoutDelay()
        Dim d = Forms.Form17
        Lesson("Button3")
        ' An empty box must count as no delay rather than fail to parse.
        d.TextBox1.Text = ""
        d.Button8.PerformClick()
        d.Button4.PerformClick()
        Assert.Equal("確認済", d.Button8.Text)
        Assert.Equal("等式の左辺と右辺を入れかえても，等式は成り立つ。", d.Label7.Text)
    End Sub

    <Fact>
    Sub PanHoverWithNothingHeldKeepsTheJudgment()
        Dim d = Forms.Form17
        Lesson("Button3")
        Place(d.PictureBox12, d.PictureBox4)
        Place(d.PictureBox18, d.PictureBox5)
        d.Button1.PerformClick()
        ' Nothing is held, so these hovers must drop nothing and leave the verdict as it was.
        Raise(d.PictureBox4, "OnMouseHover", EventArgs.Empty)
        Raise(d.PictureBox5, "OnMouseHover", EventArgs.Empty)
        Assert.Equal("A=B", d.Label4.Text)
        Assert.Equal("判定結果", d.Button1.Text)
    End Sub
End Class
