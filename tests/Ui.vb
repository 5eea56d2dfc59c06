''' <summary>
''' What the tests do as a user would: type, click, and answer the program's message boxes.
''' </summary>
Module Ui
    ''' <summary>The program's My.Forms default instances.</summary>
    Function Forms() As _１次方程式.My.MyProject.MyForms
        Return _１次方程式.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Opens a drill from the start menu by its button and shows its first problem, then more,
    ''' skipping with 解き方, until want holds for the drill. Each skip puts the drill back near
    ''' slot 1, so the end dialog never comes in between.
    ''' </summary>
    Function Problem(menuButton As String, drill As Object, Optional want As Func(Of Object, Boolean) = Nothing) As Object
        Forms.Form1.Show()
        CType(Forms.Form1.Controls(menuButton), Button).PerformClick()
        Click(drill, "Button1")
        Do Until want Is Nothing OrElse want(drill)
            NextProblem(drill)
        Loop
        Return drill
    End Function

    ''' <summary>
    ''' Skips the problem shown with 解き方 and shows the next one, in slot 2: the drill starts
    ''' again from slot 1 and moves past the skipped problem's slot.
    ''' </summary>
    Sub NextProblem(drill As Object)
        Click(drill, "Button6")
        drill.monsu = 1
        Click(drill, "Button1")
    End Sub

    ''' <summary>Types a whole-number or decimal answer and presses 答え合わせ.</summary>
    Sub AnswerWhole(drill As Object, text As String)
        Ctl(drill, "TextBox5").Text = text
        Click(drill, "Button2")
    End Sub

    ''' <summary>
    ''' Types a fraction answer as the student does (分数, then 符号 for a minus) and presses
    ''' 答え合わせ.
    ''' </summary>
    Sub AnswerFraction(drill As Object, num As Integer, den As Integer)
        Click(drill, "Button5")
        If num < 0 Then Click(drill, "Button4")
        Ctl(drill, "TextBox7").Text = Math.Abs(num).ToString
        Ctl(drill, "TextBox6").Text = den.ToString
        Click(drill, "Button2")
    End Sub

    ''' <summary>A drill's control by name; late binding can't reach the Friend fields.</summary>
    Function Ctl(drill As Object, name As String) As Control
        Return CType(drill, Form).Controls.Find(name, True)(0)
    End Function

    ''' <summary>Presses Enter in one of a drill's answer boxes.</summary>
    Sub PressEnter(drill As Object, box As String)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Ctl(drill, box), {New KeyEventArgs(Keys.Enter)})
    End Sub

    Sub Click(drill As Object, button As String)
        CType(Ctl(drill, button), Button).PerformClick()
    End Sub

    ''' <summary>The answer panel's colour: Yellow after 間違い, LightCyan after 正解.</summary>
    Function Panel(drill As Object) As Color
        Return New Bitmap(CType(Ctl(drill, "PictureBox3"), PictureBox).Image).GetPixel(85, 15)
    End Function

    ''' <summary>
    ''' Runs act; while it waits in a modal message box, presses the button captioned one of
    ''' captions (Japanese or English, as the runtime's message box shows them).
    ''' </summary>
    Sub Answer(act As Action, ParamArray captions As String())
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   For Each b As Control In All(f)
                                       If TypeOf b Is Button AndAlso Array.IndexOf(captions, b.Text.Replace("&", "")) >= 0 Then
                                           t.Stop()
                                           CType(b, Button).PerformClick()
                                           Exit Sub
                                       End If
                                   Next
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
        End Try
    End Sub

    Function All(c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each k As Control In c.Controls
            l.Add(k)
            l.AddRange(All(k))
        Next
        Return l
    End Function

    ''' <summary>Whether slot n (1 to 30) of a record sheet holds a pixel near colour c.</summary>
    Function SlotHas(sheet As PictureBox, n As Integer, c As Color) As Boolean
        Dim b As New Bitmap(sheet.Image)
        For x As Integer = ((n - 1) \ 10) * 240 To ((n - 1) \ 10) * 240 + 199
            For y As Integer = ((n - 1) Mod 10) * 60 To ((n - 1) Mod 10) * 60 + 54
                Dim p As Color = b.GetPixel(x, y)
                If p.A = 255 AndAlso Math.Abs(CInt(p.R) - c.R) + Math.Abs(CInt(p.G) - c.G) + Math.Abs(CInt(p.B) - c.B) < 6 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>Counts the pixels of an image that are neither white nor transparent.</summary>
    Function Inked(img As Image) As Integer
        Dim b As New Bitmap(img), n As Integer
        For x As Integer = 0 To b.Width - 1 Step 2
            For y As Integer = 0 To b.Height - 1 Step 2
                Dim c As Color = b.GetPixel(x, y)
                If c.A > 0 AndAlso Not (c.R > 240 AndAlso c.G > 240 AndAlso c.B > 240) Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>Closes every open form, so the next test gets new default instances.</summary>
    Sub Reset()
        Dim l As New List(Of Form)
        For Each f As Form In Application.OpenForms
            l.Add(f)
        Next
        For Each f As Form In l
            f.Close()
        Next
        Application.DoEvents()
    End Sub
End Module
