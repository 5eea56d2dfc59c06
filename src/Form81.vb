''' <summary>
''' Generates random one-variable linear equations with fractional coefficients in one of three
''' layouts, draws them as an image, grades the typed answer and keeps a score plus a thumbnail
''' record of up to 30 problems. Button1_Click picks coefficients, computes the reduced answer
''' kota1/kota3, renders each term with bun and bunsiki through the shared scratch bitmaps, and then
''' monde puts a thumbnail into canvasall, which Form82 displays. The answer is typed either as an
''' integer or decimal in TextBox5 (uekai 3) or as a signed fraction, TextBox7 over TextBox6 (uekai
''' 2, with the sign in fukai and kotafugoa); bunseikirikae switches between the two. kurikaito
''' grades the answer and draws the result, and reportmondai redraws that slot and advances monsu.
''' The flags han, kaitohan and kaisetu allow one grading per problem and decide whether a problem
''' skipped through Button6 still uses up a slot.
''' </summary>
Public Class Form81
  ''' <summary>
  ''' Coefficients of the current equation, set in Button1_Click according to moncase; fa* multiply
  ''' x, while ba* and da* are constants on the left and right sides.
  ''' </summary>
  Public fa1 As Integer
  Public fa1u As Integer
  Public fa1s As Integer
  Public fa2 As Integer
  Public fa2u As Integer
  Public fa2s As Integer
  Public ba1 As Integer
  Public ba1u As Integer
  Public ba1s As Integer
  Public ba2 As Integer
  Public ba2u As Integer
  Public ba2s As Integer

  Public da1 As Integer
  Public da1u As Integer
  Public da1s As Integer
  Public da2 As Integer
  Public da2u As Integer
  Public da2s As Integer

  ''' <summary>
  ''' Copies of the reduced answer's denominator (syof) and numerator (syod), used to check a
  ''' decimal answer.
  ''' </summary>
  Public syof As Integer
  Public syod As Integer

  ''' <summary>
  ''' Record slot of the current problem, from 1 to 30; monsux is its column and monsuy its row in
  ''' canvasall, ten rows per column.
  ''' </summary>
  Public monsu As Integer
  Public monsux As Integer
  Public monsuy As Integer

  ''' <summary>
  ''' Answer mode: 3 means integer or decimal in TextBox5, 2 means fraction in TextBox7/TextBox6. It
  ''' is 1 only briefly while a problem is generated.
  ''' </summary>
  Public uekai As Integer
  Public uekaib As Integer
  Public yaku As Integer
  ''' <summary>
  ''' Layout of the current equation, 0 to 2, chosen at random in Button1_Click.
  ''' </summary>
  Public moncase As Integer

  ''' <summary>
  ''' Widths returned by bun and bunsiki, used to place the next term; sdis4 is the left margin.
  ''' </summary>
  Public sdis1 As Integer
  Public sdis2 As Integer
  Public sdis3 As Integer
  Public sdis4 As Integer

  Public kotafugo As String
  Public kotafugo2 As String
  Public fugo As String
  Public fugof As String
  Public fugob As String
  Public f1 As String
  Public f2 As String
  Public f2u As String
  Public f2s As String
  Public b1 As String
  Public b2 As String
  Public d1 As String
  Public d2 As String


  Public fugofa As Integer
  Public fugoba As Integer
  ''' <summary>
  ''' kota1/kota3 is the answer in lowest terms with kota3 positive. kota4 is set to 100 for every
  ''' problem and is tested when a decimal answer is graded.
  ''' </summary>
  Public kota1 As Integer
  Public kota2 As Integer
  Public kota3 As Integer
  Public kota4 As Integer

  Public kotafu As Integer
  ''' <summary>
  ''' Sign of the typed fraction: kotafugoa (±1) multiplies the numerator when grading, and fukai
  ''' selects the drawing (1 none, 2 minus, 3 plus).
  ''' </summary>
  Public kotafugoa As Integer
  Public kotafugob As Integer
  Public fukaib As Integer
  Public fukai As Integer
  ''' <summary>
  ''' Accumulated record image, sized to Form82.PictureBox1 when this form is created.
  ''' </summary>
  Public canvasall As New Bitmap(Form82.PictureBox1.Width, Form82.PictureBox1.Height)
  Public kirokuhyouji As Boolean
  ''' <summary>
  ''' True while the shown problem may be graded. Each Enter path clears it before calling
  ''' kurikaito, so one problem is graded only once.
  ''' </summary>
  Public han As Boolean
  Public sspeed As Integer
  ''' <summary>
  ''' kaitohan marks the problem as answered; kaisetu marks that its explanation (Form83) was
  ''' opened.
  ''' </summary>
  Public kaitohan As Boolean
  Public kaisetu As Boolean
  ''' <summary>
  ''' Toggle used by the Add key to switch between "+" and no sign.
  ''' </summary>
  Public kotafugokai As Boolean
  Public kotafugokaib As Boolean
  Public mt As Integer
  ''' <summary>
  ''' Common denominator, the absolute product of the two x coefficients (fa1*da2 in layout 2).
  ''' </summary>
  Public waru As Integer

  ''' <summary>
  ''' bunvas holds the composed equation; mgbb is a scratch bitmap that bun and bunsiki draw one
  ''' term into before copying it onto bunvas through ggb.
  ''' </summary>
  Dim bunvas As Bitmap = New Bitmap(500, 250)
  Dim ggb As Graphics = Graphics.FromImage(bunvas)
  Dim mgaa As Bitmap = New Bitmap(800, 160)
  Dim g As Graphics = Graphics.FromImage(mgaa)
  Dim mgbb As Bitmap = New Bitmap(400, 160)
  Dim gb As Graphics = Graphics.FromImage(mgbb)
  Dim fnt As New System.Drawing.Font("ＭＳ Ｐゴシック", 40)
  Dim fnmoji As New System.Drawing.Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)
  Dim bunpen As Pen = New Pen(Color.Black, 4)
  ''' <summary>
  ''' When False, Button4 does not cycle the fraction sign; each answer box's LostFocus sets it back
  ''' to True.
  ''' </summary>
  Dim gamen As Boolean

  ''' <summary>
  ''' Opens the explanation without grading. Clearing han stops Enter from grading this problem, and
  ''' kaisetu lets Button1_Click give the skipped problem its own slot. Before the first problem
  ''' PictureBox1 has no image, so only the prompt is redrawn.
  ''' </summary>
  Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
    Button1.Show()
    Button2.Hide()
    han = False
    tokikata()
    If PictureBox1.Image Is Nothing Then
      Exit Sub
    End If
    Form83.Show()
    kaisetu = True
    Form83.Focus()
  End Sub

  Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
    bunseikirikae()
  End Sub


  Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
    kotafugoatai()
  End Sub

  ''' <summary>
  ''' Starting state: record shown, slot 1, integer mode (uekai 3), no sign on the fraction, and the
  ''' fraction boxes at x 527, the position without a sign.
  ''' </summary>
  Private Sub Form81_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    kirokuhyouji = True
    Button3.Text = "記録非表示"
    monsu = 1
    fukai = 1
    fukaib = 1
    uekai = 3
    uekaib = 3
    kotafugoa = 1
    kotafugob = 1
    Button4.Hide()
    Button1.Text = "問題表示"
    TextBox1.Hide()
    TextBox2.Hide()
    TextBox3.Hide()
    TextBox4.Hide()
    sspeed = 0
    kaitohan = False
    kaisetu = False


    TextBox6.Left = 527
    TextBox7.Left = 527
    Label2.Left = 527
    gamen = True
  End Sub

  ''' <summary>
  ''' Toggles the record window; when it is shown again, canvasall is reassigned so it displays the
  ''' current record.
  ''' </summary>
  Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click


    If kirokuhyouji = False Then
      kirokuhyouji = True
      Button3.Text = "記録非表示"
    Else
      kirokuhyouji = False
      Button3.Text = "記録表示"
      Form82.Hide()
    End If

    If kirokuhyouji Then
      Form82.Show()
      Form82.PictureBox1.Image = canvasall
    End If
  End Sub

  Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    han = False
    kurikaito()
  End Sub

  ''' <summary>
  ''' Generates, draws and records a new problem, or opens Form84 once all 30 slots are used.
  ''' </summary>
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    If monsu > 30 Or (monsu = 30 And kaitohan = False And kaisetu = True) Then
      ' A skipped 30th problem fills the last slot too. kaisetu is cleared so that after a
      ' restart the first problem goes in slot 1.
      kaisetu = False
      Form84.Show()
      Form84.BringToFront()
    Else
      If kaitohan = False And kaisetu Then
        monsu += 1
      End If
      kaitohan = False
      kaisetu = False

      han = True
      Button2.Show()
      ' Problems-shown counter; Integer.Parse needs Label6 to already hold an integer.
      Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString

      TextBox5.Text = ""
      TextBox6.Text = ""
      TextBox7.Text = ""
      Button1.Text = "次の問題"

      Button1.Hide()
      Form83.Close()
      fukai = 1
      kotafugo = ""
      kotafugoa = 1
      fukaib = 1
      kotafugo2 = ""
      kotafugob = 1
      Label1.Text = kotafugo
      PictureBox1.BringToFront()

      uekai = 1
      uekaib = 1
      ' The blank mgbase becomes the picture, then me2 (sized to PictureBox1) is built from it,
      ' and finally the equation from bunvas is drawn on top.
      Dim mgbase As Bitmap = New Bitmap(800, 100)
      Me.g.FillRectangle(Brushes.White, 0, 0, 800, 114)
      Dim fntm As New System.Drawing.Font("ＭＳ Ｐゴシック", 40)
      Dim fnmojim As New System.Drawing.Font("Times New Roman", 40, FontStyle.Bold)

      PictureBox1.Image = mgbase
      Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
      Dim me2 As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
      Dim m2 As Graphics = Graphics.FromImage(me2)
      m2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
      m2.DrawImage(me1, 0, 0, 420, 370)
      Dim pen1 As Pen = New Pen(Color.Black, 5)
      Dim rnd As New Random

      ' Equations, all sides over the common denominator waru: case 0 fa1·x + ba1 = fa2(x + da2);
      ' case 1 fa1(x + ba2) = fa2(x + da2); case 2 fa1·x + da2(fa2u·x + ba2) = da1.
      moncase = rnd.Next(0, 3)
      Select Case moncase
        Case 0
          ' Each coefficient is a random 1 to 9, with an even chance of being negative.
          Do
            If rnd.Next(0, 4) < 2 Then
              fa1 = rnd.Next(1, 10)
            Else
              fa1 = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
              fa2 = rnd.Next(1, 10)
            Else
              fa2 = rnd.Next(1, 10) * -1
            End If
            ' Equal x coefficients would make fa1 − fa2 zero. −1 moves to 1, as fa1 = 0 would make
            ' waru zero.
            If fa1 = fa2 Then
              fa1 += If(fa1 = -1, 2, 1)
            End If
            If rnd.Next(0, 4) < 2 Then
              ba1 = rnd.Next(1, 10)
            Else
              ba1 = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
              da2 = rnd.Next(1, 10)
            Else
              da2 = rnd.Next(1, 10) * -1
            End If
            ' The largest i ≤ 100 that divides all three values; the values are at most 10 in
            ' size, so this is their GCD. Example: fa1 6, fa2 −4, ba1 2 give yaku 2 and then 3,
            ' −2, 1. "/" yields a Double, which converts back exactly because yaku divides.
            yaku = 1
            For i = 1 To 100
              If fa1 Mod i = 0 And fa2 Mod i = 0 And ba1 Mod i = 0 Then
                yaku = i
              End If
            Next
            fa1 = fa1 / yaku
            fa2 = fa2 / yaku
            ba1 = ba1 / yaku
          Loop Until fa2 <> 1
          ' fa1·x + ba1 = fa2·x + fa2·da2 gives x = (fa2·da2 − ba1)/(fa1 − fa2). Example: fa1 3,
          ' fa2 −2, ba1 1, da2 4 give −9/5.
          da1 = fa2 * da2
          kota1 = fa2 * da2 - ba1
          kota3 = fa1 - fa2

        Case 1
          Do
            If rnd.Next(0, 4) < 2 Then
              fa1 = rnd.Next(1, 10)
            Else
              fa1 = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
              fa2 = rnd.Next(1, 10)
            Else
              fa2 = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
              ba2 = rnd.Next(1, 10)
            Else
              ba2 = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
              da2 = rnd.Next(1, 10)
            Else
              da2 = rnd.Next(1, 10) * -1
            End If
            ' Only the x coefficients are reduced here, since ba2 and da2 stay inside the
            ' parentheses.
            yaku = 1
            For i = 1 To 100
              If fa1 Mod i = 0 And fa2 Mod i = 0 Then
                yaku = i
              End If
            Next
            fa1 = fa1 / yaku
            fa2 = fa2 / yaku

          Loop Until fa2 <> fa1
          ' fa1·x + fa1·ba2 = fa2·x + fa2·da2 gives x = (fa2·da2 − fa1·ba2)/(fa1 − fa2). The loop
          ' condition keeps that denominator non-zero.
          da1 = fa2 * da2
          ba1 = fa1 * ba2
          kota1 = fa2 * da2 - ba2 * fa1
          kota3 = fa1 - fa2

        Case 2
          Do
            If rnd.Next(0, 4) < 2 Then
              fa1 = rnd.Next(1, 10)
            Else
              fa1 = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
              fa2u = rnd.Next(1, 10)
            Else
              fa2u = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
              ba2 = rnd.Next(1, 10)
            Else
              ba2 = rnd.Next(1, 10) * -1
            End If
            If rnd.Next(0, 4) < 2 Then
              da2 = rnd.Next(1, 10)
            Else
              da2 = rnd.Next(1, 10) * -1
            End If
            ' da1 is even, from ±2 to ±18.
            If rnd.Next(0, 4) < 2 Then
              da1 = rnd.Next(1, 10) * 2
            Else
              da1 = rnd.Next(1, 10) * -2
            End If
            yaku = 1
            For i = 1 To 100
              If fa1 Mod i = 0 And da2 Mod i = 0 And da1 Mod i = 0 Then
                yaku = i
              End If
            Next
            fa1 = fa1 / yaku
            da2 = da2 / yaku
            da1 = da1 / yaku
          Loop Until fa1 <> da2 * fa2u * -1
          ' fa1·x + da2·fa2u·x + da2·ba2 = da1 gives x = (da1 − ba2·da2)/(fa1 + fa2u·da2). fa2
          ' keeps the negated x coefficient of the right-hand group.
          ba1 = da2 * ba2
          fa2 = da2 * fa2u * -1
          kota1 = da1 - ba2 * da2
          kota3 = fa1 + fa2u * da2
      End Select

      ' Reduces the answer by the largest common divisor up to 100 and then makes the denominator
      ' positive. Example: 6/−4 becomes 3/−2 and then −3/2. With kota1 0, every j divides it, so
      ' yaku becomes |kota3| and the answer becomes 0/1.
      yaku = 1

      For j = 1 To 100
        If kota1 Mod j = 0 And kota3 Mod j = 0 Then
          yaku = j
        End If
      Next
      kota1 = kota1 / yaku
      kota3 = kota3 / yaku
      If kota3 < 0 Then
        kota3 = kota3 * -1
        kota1 = kota1 * -1
      End If
      ' syod/syof is the answer as a Double for decimal grading, e.g. −9/5 gives −1.8.
      syof = kota3
      syod = kota1
      kota4 = 100

      ''==================ここから割り算計算画面の設定===============

      f1 = fa1.ToString

      If fa1 = 1 Or fa1 = 0 Then
        f1 = ""
      End If

      If fa1 = -1 Then
        f1 = "-"
      End If

      f2 = fa2.ToString

      If fa2 = 1 Then
        f2 = ""
      End If

      If fa2 = -1 Then
        f2 = "-"
      End If

      ' Term text with an explicit "+" for positive values; b2 and d2 are the constants placed
      ' inside the parenthesised groups.
      If ba1 > 0 Then

        If fa1 = 0 Then
          b1 = ba1.ToString
        Else

          b1 = "+" + ba1.ToString
        End If

      Else

        If ba1 = 0 Then
          b1 = ""
        Else
          b1 = ba1.ToString
        End If
      End If

      If ba2 > 0 Then
        b2 = "+" + ba2.ToString
      Else
        b2 = ba2.ToString
      End If

      If da1 > 0 Then
        d1 = "+" + da1.ToString
      Else
        d1 = da1.ToString
      End If

      If da1 = 0 Then
        d1 = ""
      End If


      If da2 > 0 Then
        d2 = "+" + da2.ToString
      Else
        d2 = da2.ToString
      End If

      If da2 = 0 Then
        d2 = ""
      End If

      f1 = fa1.ToString
      If fa1 = 1 Or fa1 = 0 Then
        f1 = ""
      End If

      If fa1 = -1 Then
        f1 = "-"
      End If

      ' Coefficient text for case 2's inner x term: an empty string for 1 and "-" for −1, so
      ' neither "1x" nor "-1x" appears.
      f2u = fa2u.ToString

      If fa2u = 1 Then
        f2u = ""
      End If


      If fa2u = -1 Then
        f2u = "-"
      End If

      Select Case moncase
        Case 0
          ' Every term is drawn as its coefficient over waru, reduced separately. The divisor
          ' never exceeds 18 here, so k up to 20 finds it. Example: fa1 3, waru 6 give 1/2, so
          ' "x/2" is drawn.
          waru = Math.Abs(fa1 * fa2)
          yaku = 1

          For k = 1 To 20
            If fa1 Mod k = 0 And waru Mod k = 0 Then
              yaku = k
            End If
          Next
          Dim fa1x As Integer = fa1 / yaku
          Dim wa1x As Integer = waru / yaku
          sdis4 = 30
          ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
          ' fu 1 shows a sign only when the term is negative; "x" follows the fraction.
          sdis1 = bun(sdis4, 0, fa1x, wa1x, 1, "x")

          yaku = 1

          For k = 1 To 20
            If ba1 Mod k = 0 And waru Mod k = 0 Then
              yaku = k
            End If
          Next
          Dim ba1x As Integer = ba1 / yaku
          Dim wa1y As Integer = waru / yaku

          ' fu 2 always shows a sign, so the constant reads as "+1/6" or "−1/6"; "0" means no
          ' letter.
          sdis2 = bun(sdis4 + sdis1, 0, ba1x, wa1y, 2, "0")

          ' Each term's white scratch block is 400 pixels wide and covers whatever lies to its
          ' right on bunvas, so terms and the "=" must be drawn from left to right.
          ggb.DrawString("=", fntm, Brushes.Black, sdis4 + sdis1 + sdis2, 23)

          yaku = 1

          For k = 1 To 20
            If fa2 Mod k = 0 And waru Mod k = 0 Then
              yaku = k
            End If
          Next
          Dim fa2x As Integer = Math.Abs(fa2) / yaku
          Dim wa2x As Integer = waru / yaku
          Dim st2 As String
          ' A coefficient of 1 is left out; otherwise the group is written as coefficient(x+d).
          If fa2x = 1 Then
            st2 = "x" + d2
          Else
            st2 = fa2x.ToString + "(x" + d2 + ")"
          End If
          ' With a leading minus and no fraction bar (denominator 1), the group is wrapped in
          ' parentheses so the minus applies to it all, for example −(x+4).
          If fa2x = 1 And wa2x = 1 And fa2 < 0 Then
            st2 = "(x" + d2 + ")"
          End If
          ' The sign is passed separately (fu −2 draws "−") because fa2x holds the absolute value.
          If fa2 >= 0 Then
            bunsiki(sdis4 + sdis1 + sdis2 + 40, 0, st2, wa2x.ToString, 0)
          Else
            bunsiki(sdis4 + sdis1 + sdis2 + 40, 0, st2, wa2x.ToString, -2)
          End If
        Case 1
          sdis4 = 30
          ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
          waru = Math.Abs(fa1 * fa2)
          yaku = 1

          For k = 1 To 20
            If fa1 Mod k = 0 And waru Mod k = 0 Then
              yaku = k
            End If
          Next
          ' Abs is used here because the sign is drawn through bunsiki's fu argument.
          Dim fa1x As Integer = Math.Abs(fa1) / yaku
          Dim wa1x As Integer = waru / yaku
          Dim st1 As String
          If Math.Abs(fa1x) = 1 Then
            st1 = "x" + b2
          Else
            st1 = fa1x.ToString + "(x" + b2 + ")"
          End If
          If fa1x = 1 And wa1x = 1 And fa1 < 0 Then
            st1 = "(x" + b2 + ")"
          End If
          If fa1 >= 0 Then
            sdis1 = bunsiki(sdis4, 0, st1, wa1x.ToString, 0)
          Else
            sdis1 = bunsiki(sdis4, 0, st1, wa1x.ToString, -2)
          End If

          ggb.DrawString("=", fntm, Brushes.Black, sdis4 + sdis1, 23)

          yaku = 1

          For k = 1 To 20
            If fa2 Mod k = 0 And waru Mod k = 0 Then
              yaku = k
            End If
          Next
          Dim fa2x As Integer = Math.Abs(fa2) / yaku
          Dim wa2x As Integer = waru / yaku
          Dim st2 As String
          If fa2x = 1 Then
            st2 = "x" + d2
          Else
            st2 = fa2x.ToString + "(x" + d2 + ")"
          End If
          If fa2x = 1 And wa2x = 1 And fa2 < 0 Then
            st2 = "(x" + d2 + ")"
          End If
          If fa2 >= 0 Then
            bunsiki(sdis4 + sdis1 + 35, 0, st2, wa2x.ToString, 0)
          Else
            bunsiki(sdis4 + sdis1 + 35, 0, st2, wa2x.ToString, -2)
          End If

        Case 2

          ' Narrower margin, since this layout has three terms on the left and right.
          sdis4 = 10
          ggb.FillRectangle(Brushes.White, 0, 0, 645, 111)
          waru = Math.Abs(fa1 * da2)
          yaku = 1

          For k = 1 To 20
            If fa1 Mod k = 0 And waru Mod k = 0 Then
              yaku = k
            End If
          Next
          Dim fa1x As Integer = fa1 / yaku
          Dim wa1x As Integer = waru / yaku
          sdis1 = bun(sdis4, 0, fa1x, wa1x, 1, "x")


          yaku = 1

          For k = 1 To 20
            If da2 Mod k = 0 And waru Mod k = 0 Then
              yaku = k
            End If
          Next
          Dim da2x As Integer = Math.Abs(da2) / yaku
          Dim wa2x As Integer = waru / yaku
          Dim st2 As String
          If da2x = 1 Then
            st2 = f2u + "x" + b2
          Else
            st2 = da2x.ToString + "(" + f2u + "x" + b2 + ")"
          End If
          If da2x = 1 And Math.Abs(wa2x) = 1 Then
            st2 = "(" + f2u + "x" + b2 + ")"
          End If
          ' fu is da2 itself, so its sign chooses "+" or "−" in front of the bracketed term.
          sdis2 = bunsiki(sdis4 + sdis1, 0, st2, wa2x.ToString, da2)

          ggb.DrawString("=", fntm, Brushes.Black, sdis4 + sdis1 + sdis2, 23)

          yaku = 1

          For k = 1 To 20
            If da1 Mod k = 0 And waru Mod k = 0 Then
              yaku = k
            End If
          Next
          Dim da1x As Integer = da1 / yaku
          Dim wa1y As Integer = waru / yaku
          ' The right side is the constant da1 over waru, signed only if negative.
          bun(sdis4 + sdis1 + sdis2 + 35, 0, da1x, wa1y, 1, "0")
      End Select

      ' bunvas (500×250) is squeezed to 400 wide, which leaves room for the answer area from x
      ' 420.
      m2.DrawImage(bunvas, 0, 5, 400, 250)
      PictureBox1.Image = me2
      ' mgbase is disposed only after PictureBox1.Image has been replaced by me2, since it was the
      ' displayed image until then.
      mgbase.Dispose()
      fntm.Dispose()
      fnmojim.Dispose()
      me1.Dispose()
      m2.Dispose()
      pen1.Dispose()

      ' Hidden boxes that keep the answer values for the current problem.
      TextBox1.Text = kota1
      TextBox2.Text = kota3
      TextBox3.Text = mt
      TextBox4.Text = syod / syof
      ' Every new problem starts in integer mode with an unsigned fraction and the boxes in their
      ' unshifted positions.
      uekai = 3
      uekaib = 3
      fukai = 1
      kotafugo = ""
      kotafugoa = 1
      fukaib = 1
      kotafugo2 = ""
      kotafugob = 1
      Label1.Text = kotafugo
      TextBox6.Left = 527
      TextBox7.Left = 527
      Label2.Left = 527
      gamen = True
      Button5.Text = "分数"
      Button5.BackColor = Color.Aquamarine
      Label14.BringToFront()
      TextBox5.BringToFront()
      TextBox5.Focus()
      ' Draws the "enter an answer" panel and writes the unanswered problem into its record slot.
      kaitomae()
      monde()

      Me.BringToFront()
      Label18.BringToFront()
      Label19.BringToFront()

      If kaitohan = False And kaisetu Then
        monsu += 1
      End If
      kaitohan = False
      kaisetu = False

    End If

  End Sub

  Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
    ' Allows digits and Backspace only.
    If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
      e.Handled = True
    End If
  End Sub

  Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
    If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
      e.Handled = True
    End If
  End Sub

  Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs)
    If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
      e.Handled = True
    End If
  End Sub

  Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs)
    If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' The four panels in PictureBox3 (prompt, correct, wrong, next problem) each build a new bitmap
  ''' and replace the previous image.
  ''' </summary>
  Sub kaitomae()
    Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
    Dim gc As Graphics = Graphics.FromImage(mgc)
    Dim fntb As New System.Drawing.Font("Arial", 20)
    gc.FillRectangle(Brushes.PaleTurquoise, 0, 0, 170, 124)
    gc.DrawString("答えを入れ", fntb, Brushes.SlateGray, 13, 25)
    gc.DrawString("解答クリック", fntb, Brushes.DimGray, 10, 65)
    gc.Dispose()
    fntb.Dispose()
    PictureBox3.Image = mgc
  End Sub

  Sub kaitogosei()
    Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
    Dim gc As Graphics = Graphics.FromImage(mgc)
    Dim fntb As New System.Drawing.Font("Arial", 40, FontStyle.Bold)
    gc.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
    gc.DrawString("正解", fntb, Brushes.Violet, 16, 36)
    gc.Dispose()
    fntb.Dispose()
    PictureBox3.Image = mgc
  End Sub

  Sub kaitogomati()
    Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
    Dim gc As Graphics = Graphics.FromImage(mgc)
    Dim fntb As New System.Drawing.Font("Arial", 30)
    gc.FillEllipse(Brushes.Yellow, 0, 0, 170, 124)
    gc.FillRectangle(Brushes.Yellow, 10, 10, 150, 104)
    gc.DrawString("間違い", fntb, Brushes.Gray, 16, 39)
    gc.Dispose()
    fntb.Dispose()
    PictureBox3.Image = mgc
  End Sub

  Sub tokikata()
    Dim mgc As Bitmap = New Bitmap(PictureBox3.Width, PictureBox3.Height)
    Dim gc As Graphics = Graphics.FromImage(mgc)
    Dim fntb As New System.Drawing.Font("Arial", 20)
    gc.FillRectangle(Brushes.Moccasin, 0, 0, 170, 124)
    gc.DrawString("次の問題を", fntb, Brushes.SlateGray, 13, 25)
    gc.DrawString("　クリック", fntb, Brushes.DimGray, 20, 65)
    gc.Dispose()
    fntb.Dispose()
    PictureBox3.Image = mgc
  End Sub

  ''' <summary>
  ''' Slot position example: monsu 13 gives monsuy 3 and monsux Ceiling(1.3) = 2, so the thumbnail
  ''' goes to x 240, y 120. monsu 10 gives row 10 of column 1.
  ''' </summary>
  Sub monde()
    If kirokuhyouji Then
      Form82.Show()
    End If
    monsuy = monsu Mod 10
    If monsuy = 0 Then
      monsuy = 10
    End If
    monsux = Math.Ceiling(monsu / 10)
    ' Copies are drawn rather than the images themselves, because Form82 may already be displaying
    ' canvasall.
    Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
    Dim gm As Graphics = Graphics.FromImage(canvasall)
    gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
    ' Redraws Form82's current image onto canvasall, scaled to the box, before the new thumbnail
    ' is added.
    If Form82.PictureBox1.Image IsNot Nothing Then
      Dim me2 As Bitmap = New Bitmap(Form82.PictureBox1.Image)
      gm.DrawImage(me2, 0, 0, Form82.PictureBox1.Width, Form82.PictureBox1.Height)
      me2.Dispose()
    End If
    gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
    gm.Dispose()
    me1.Dispose()
    Form82.PictureBox1.Image = canvasall
  End Sub

  ''' <summary>
  ''' Fills the same slot as monde did for this monsu, replacing the thumbnail with the graded
  ''' picture, and then advances monsu so the next problem goes to the next slot.
  ''' </summary>
  Sub reportmondai()
    If kirokuhyouji Then
      Form82.Show()
    End If
    monsuy = monsu Mod 10
    If monsuy = 0 Then
      monsuy = 10
    End If
    monsux = Math.Ceiling(monsu / 10)
    Dim me1 As Bitmap = New Bitmap(PictureBox1.Image)
    Dim gm As Graphics = Graphics.FromImage(canvasall)
    gm.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
    If Form82.PictureBox1.Image IsNot Nothing Then
      Dim me2 As Bitmap = New Bitmap(Form82.PictureBox1.Image)
      gm.DrawImage(me2, 0, 0, Form82.PictureBox1.Width, Form82.PictureBox1.Height)
      me2.Dispose()
    End If
    gm.DrawImage(me1, (monsux - 1) * 240, (monsuy - 1) * 60, 200, 55)
    gm.Dispose()
    me1.Dispose()
    Form82.PictureBox1.Image = canvasall

    monsu += 1


  End Sub

  ''' <summary>
  ''' Grades the typed answer and draws the result to the right of the equation at x 420. Empty
  ''' input restores the grade button and han and changes nothing else.
  ''' </summary>
  Sub kurikaito()

    Button2.Hide()
    Button1.Show()

    Dim me3 As Bitmap = New Bitmap(PictureBox1.Image)
    Dim g2 As Graphics = Graphics.FromImage(me3)
    Dim pen1 As Pen = New Pen(Color.Black, 5)
    Dim fnt2 As New System.Drawing.Font("ＭＳ Ｐゴシック", 40)
    Dim fnmoji2 As New System.Drawing.Font("Times New Roman", 40, FontStyle.Bold Or FontStyle.Italic)

    If uekai = 2 Then
      If TextBox6.Text = "" Or TextBox7.Text = "" Then
        Button1.Hide()
        Button2.Show()
        han = True
        Exit Sub
      End If
      ' The numerator is multiplied by the chosen sign, and both parts must equal the reduced
      ' answer. Example: for −9/5 the entry is "−", 9 over 5; 18 over 10 fails because kota3 is 5.
      ' A denominator of 1 is rejected.
      If kota1 = TextBox7.Text * kotafugoa And kota3 = TextBox6.Text And TextBox6.Text <> 1 Then

        g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
        kaitogosei()
        Button1.Focus()
        Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
      Else
        g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
        kaitogomati()
        Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
        If CheckBox1.Checked Then
          Form83.Show()
          Form83.Focus()
        End If

      End If

    End If

    ' Integer/decimal mode; IsNumeric lets through only text that converts to a number.
    If uekai = 3 Then
      If TextBox5.Text = "" OrElse Not IsNumeric(TextBox5.Text) Then
        Button1.Hide()
        Button2.Show()
        han = True
        Exit Sub
      End If
      ' VB compares the text with the Integer as numbers, and this only counts when the answer is
      ' a whole number (kota3 is 1).
      If TextBox5.Text = kota1 And kota3 = 1 Then
        g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
        kaitogosei()
        Button1.Focus()
        Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
      Else
        If TextBox5.Text = 0 And kota1 = 0 Then
          g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
          kaitogosei()
          Button1.Focus()
          Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
        Else
          ' The decimal answer is checked against the exact Double quotient, so −9/5 accepts
          ' "-1.8".
          If TextBox5.Text = syod / syof And kota4 = 100 Then
            g2.FillRectangle(Brushes.LightCyan, 420, 0, 214, 206)
            kaitogosei()
            Button1.Focus()
            Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
          Else
            g2.FillRectangle(Brushes.Yellow, 420, 0, 214, 206)
            kaitogomati()
            Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
            If CheckBox1.Checked Then
              Form83.Show()
              Form83.Focus()
            End If
          End If
        End If
      End If
    End If

    ' Percentage of correct answers among problems shown, e.g. 2 of 3 gives 66.66…; Label6 is at
    ' least 1 here because Button1_Click has already counted the problem.
    Label10.Text = (Integer.Parse(Label8.Text) * 100) / Integer.Parse(Label6.Text)

    g2.DrawString("x", fnmoji2, Brushes.Black, 440, 19)
    g2.DrawString("=", fnt2, Brushes.Black, 470, 28)

    If uekai = 3 Then
      g2.DrawString(TextBox5.Text, fnt2, Brushes.Black, 500, 28)
    End If

    ' The bar is 10 + 27 pixels per digit of the longer part, and the shorter part is centred by
    ' half the difference. Example: 12 over 5 gives a bar from 515 to 579 and the 5 at 525.5.
    If uekai = 2 And fukai = 1 Then
      Dim m As Integer = TextBox7.TextLength
      Dim n As Integer = TextBox6.TextLength
      g2.DrawLine(pen1, 515, 54, 515 + 10 + 27 * Math.Max(m, n), 54)
      If m > n Then
        g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512, 3)
        g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512 + ((27 * (m - n)) / 2), 50)
      Else
        g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 512 + ((27 * (n - m)) / 2), 3)
        g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 512, 50)
      End If
    End If


    ' With a sign drawn at 500, the fraction moves right by 30 pixels.
    If uekai = 2 And fukai = 2 Then
      Dim m As Integer = TextBox7.TextLength
      Dim n As Integer = TextBox6.TextLength
      g2.DrawString("-", fnt2, Brushes.Black, 500, 28)
      g2.DrawLine(pen1, 545, 54, 545 + 10 + 27 * Math.Max(m, n), 54)
      If m > n Then
        g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
        g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + ((27 * (m - n)) / 2), 50)
      Else
        g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + ((27 * (n - m)) / 2), 3)
        g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
      End If
    End If

    If uekai = 2 And fukai = 3 Then
      Dim m As Integer = TextBox7.TextLength
      Dim n As Integer = TextBox6.TextLength
      g2.DrawString("+", fnt2, Brushes.Black, 500, 28)
      g2.DrawLine(pen1, 545, 54, 545 + 10 + 27 * Math.Max(m, n), 54)
      If m > n Then
        g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542, 3)
        g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542 + ((27 * (m - n)) / 2), 50)
      Else
        g2.DrawString(TextBox7.Text, fnt2, Brushes.Black, 542 + ((27 * (n - m)) / 2), 3)
        g2.DrawString(TextBox6.Text, fnt2, Brushes.Black, 542, 50)
      End If
    End If

    g2.Dispose()
    pen1.Dispose()
    fnt2.Dispose()
    fnmoji2.Dispose()
    PictureBox1.Image = me3
    PictureBox1.BringToFront()

    ' kaitohan must be set before reportmondai so Button1_Click does not add an extra slot for
    ' this problem.
    kaitohan = True
    reportmondai()

  End Sub

  Private Sub TextBox3_KeyDown(sender As Object, e As KeyEventArgs)
    If e.KeyCode = Keys.Enter Then
      If han Then
        han = False
        kurikaito()
      Else
        Button1.Focus()
      End If
    End If
    If e.KeyCode = Keys.Divide Then
      gamen = False
      bunseikirikae()
    End If
    If e.KeyCode = Keys.Multiply Then
      If uekai = 3 Then
        TextBox5.Focus()
      End If
      If uekai = 2 Then
        TextBox6.Focus()
      End If
    End If
    If e.KeyCode = Keys.Left Then
      If uekai = 3 Then
        TextBox5.Focus()
      End If
      If uekai = 2 Then
        TextBox6.Focus()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Enter grades once while han is set, otherwise it moves focus to Button1; "/" on the keypad
  ''' switches answer mode.
  ''' </summary>
  Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
    If e.KeyCode = Keys.Enter Then
      If han Then
        han = False
        kurikaito()
      Else
        Button1.Focus()
      End If
    End If

    If e.KeyCode = Keys.Divide Then
      gamen = True
      bunseikirikae()
    End If
  End Sub

  ''' <summary>
  ''' Keypad keys: "+" toggles between plus and no sign, "−" sets minus, and "*" or Up moves to the
  ''' numerator. A sign shifts the boxes and Label1 to x 550.
  ''' </summary>
  Private Sub TextBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown

    If e.KeyCode = Keys.Enter Then
      If han Then
        han = False
        kurikaito()
      Else
        Button1.Focus()
      End If
    End If

    If e.KeyCode = Keys.Divide Then
      gamen = True
      bunseikirikae()
    End If

    If e.KeyCode = Keys.Multiply Then
      TextBox7.Focus()
    End If

    If e.KeyCode = Keys.Add Then
      uekai = 2
      If kotafugokai Then
        kotafugo = "+"
        kotafugoa = 1
        fukai = 3
        Label1.Text = kotafugo
        kotafugokai = False
        TextBox6.Left = 550
        TextBox7.Left = 550
        Label2.Left = 550
      Else
        kotafugo = ""
        kotafugoa = 1
        fukai = 1
        Label1.Text = kotafugo
        kotafugokai = True
        TextBox6.Left = 527
        TextBox7.Left = 527
        Label2.Left = 527
      End If
    End If

    If e.KeyCode = Keys.Subtract Then
      uekai = 2
      kotafugo = "-"
      kotafugoa = -1
      fukai = 2
      Label1.Text = kotafugo
      TextBox6.Left = 550
      TextBox7.Left = 550
      Label2.Left = 550
    End If
    If e.KeyCode = Keys.Up Then
      TextBox7.Focus()
    End If
  End Sub

  ''' <summary>
  ''' Same keys as TextBox6, except that "*" and Down return to the denominator.
  ''' </summary>
  Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyDown
    If e.KeyCode = Keys.Enter Then
      If han Then
        han = False
        kurikaito()
      Else
        Button1.Focus()
      End If
    End If
    If e.KeyCode = Keys.Divide Then
      gamen = True
      bunseikirikae()
    End If

    If e.KeyCode = Keys.Multiply Then
      TextBox6.Focus()
    End If


    If e.KeyCode = Keys.Add Then
      uekai = 2
      If kotafugokai Then

        kotafugo = "+"
        kotafugoa = 1

        fukai = 3
        Label1.Text = kotafugo
        kotafugokai = False

        TextBox6.Left = 550
        TextBox7.Left = 550
        Label2.Left = 550
      Else
        kotafugo = ""
        kotafugoa = 1
        fukai = 1
        Label1.Text = kotafugo
        kotafugokai = True

        TextBox6.Left = 527
        TextBox7.Left = 527
        Label2.Left = 527
      End If
    End If

    If e.KeyCode = Keys.Subtract Then
      uekai = 2
      kotafugo = "-"
      kotafugoa = -1
      fukai = 2
      Label1.Text = kotafugo
      TextBox6.Left = 550
      TextBox7.Left = 550
      Label2.Left = 550
    End If

    If e.KeyCode = Keys.Down Then
      TextBox6.Focus()
    End If
  End Sub

  ''' <summary>
  ''' Button4 cycles fukai 1 → 2 → 3 → 1 (none, minus, plus) and moves the boxes to make room for
  ''' the sign.
  ''' </summary>
  Sub kotafugoatai()
    If gamen Then
      fukai = fukai + 1
      If fukai > 3 Then
        fukai = 1
      End If

      If fukai = 1 Then
        kotafugo = ""
        kotafugoa = 1
        TextBox6.Left = 527
        TextBox7.Left = 527
        Label2.Left = 527
      End If

      If fukai = 2 Then
        kotafugo = "-"
        kotafugoa = -1
        TextBox6.Left = 550
        TextBox7.Left = 550
        Label2.Left = 550
      End If

      If fukai = 3 Then
        kotafugo = "+"
        kotafugoa = 1
        TextBox6.Left = 550
        TextBox7.Left = 550
        Label2.Left = 550
      End If

      TextBox6.Focus()
      Label1.Text = kotafugo
    End If

  End Sub

  ''' <summary>
  ''' Alternates uekai between 2 and 3: from 3 it passes 4 and wraps to 2, and from 2 it goes to 3.
  ''' Button5's caption names the other mode.
  ''' </summary>
  Sub bunseikirikae()

    uekai = uekai + 1
    If uekai > 3 Then
      uekai = 2
    End If

    If uekai = 2 Then

      PictureBox2.BringToFront()
      Label1.BringToFront()
      Label2.BringToFront()
      TextBox6.BringToFront()
      TextBox7.BringToFront()
      Button4.Show()
      Button5.Text = "整数"
      TextBox6.Focus()
    End If

    If uekai = 3 Then

      PictureBox2.BringToFront()
      TextBox5.BringToFront()
      Button4.Hide()
      Button5.Text = "分数"
      TextBox5.Focus()

    End If

  End Sub

  ''' <summary>
  ''' Also allows "-" and "." so negative and decimal answers can be typed.
  ''' </summary>
  Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
    If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back _
            AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "."c Then
      e.Handled = True
    End If
  End Sub

  Private Sub Form81_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
    Form82.Close()
    Form83.Close()
    Form16.Close()
    Form17.Close()
    Form26.Close()
    Form28.Close()
    Form27.Close()
  End Sub

  Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
    MessageBox.Show("カーソルがTextBox内にあるとき" + vbLf + vbLf + "　分数と整数の切替えは，「/」でも切替えができます。" + vbLf + vbLf + "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" + vbLf + vbLf + "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  ''' <summary>
  ''' Enter on Button1 grades only while han is set, so pressing it again after grading does not
  ''' grade twice.
  ''' </summary>
  Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
    If e.KeyCode = Keys.Enter Then
      If han = False Then Exit Sub
      han = False
      kurikaito()
    End If
  End Sub

  ''' <summary>
  ''' Draws buna/bunb into mgbb, copies it to bunvas at (xx, yy) and returns the width used. fu 0
  ''' draws no sign, 1 only "−", and any other value "−" or "+". Example: −1/3 with fu 1 and "x"
  ''' draws "−" (width 35) and a bar from 40 to 78, giving tugix 74, then "x", for a return of 114.
  ''' </summary>
  Function bun(xx As Integer, yy As Integer, buna As Integer, bunb As Integer, fu As Integer, moji As String) As Integer
    gb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
    Dim fugouhaba As Integer
    Dim bunsi As String = Math.Abs(buna).ToString
    Dim bunbo As String = Math.Abs(bunb).ToString
    Dim fugou As Integer

    If buna * bunb >= 0 Then
      fugou = 1
    Else
      fugou = -1
    End If

    If fu = 0 Then
      fugouhaba = 0
    Else
      If fugou = -1 Then
        gb.DrawString("-", fnt, Brushes.Black, 0, 23)
        fugouhaba = 35
      Else
        If fu = 1 Then
          fugouhaba = 0
        Else
          gb.DrawString("+", fnt, Brushes.Black, 0, 23)
          fugouhaba = 35
        End If
      End If

    End If

    Dim bunhaba As Integer
    Dim tugix As Integer

    If Math.Abs(bunb) = 1 Then
      ' Bunsi is compared with 1 as a number. A coefficient of 1 before a letter is left out,
      ' while a plain constant 1 is still drawn.
      If bunsi = 1 Then
        If moji = "0" Then
          gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23)
          bunhaba = bunsi.Length * 30
          tugix = fugouhaba + bunhaba
        Else
          tugix = fugouhaba
        End If
      Else
        gb.DrawString(bunsi, fnt, Brushes.Black, fugouhaba, 23)
        bunhaba = bunsi.Length * 30
        tugix = fugouhaba + bunhaba
      End If
    Else
      ' A zero numerator is drawn as a plain "0" with no fraction, and tugix stays 0.
      If buna = 0 Then
        gb.DrawString("0", fnt, Brushes.Black, fugouhaba, 23)
      Else
        ' Half the digit-count difference at 30 pixels per digit centres the shorter part.
        Dim sabun As Integer = (Math.Abs(bunbo.Length - bunsi.Length) * 30) / 2
        If bunsi.Length <= bunbo.Length Then
          gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba, 45)
          gb.DrawString(bunsi, fnt, Brushes.Black, 3 + sabun + fugouhaba, 0)
          bunhaba = bunbo.Length * 30 + 13
        Else
          gb.DrawString(bunbo, fnt, Brushes.Black, 3 + fugouhaba + sabun, 45)
          gb.DrawString(bunsi, fnt, Brushes.Black, 3 + fugouhaba, 0)
          bunhaba = bunsi.Length * 30 + 13
        End If
        gb.DrawLine(bunpen, 5 + fugouhaba, 50, fugouhaba + bunhaba, 50)
        tugix = fugouhaba + bunhaba - 4
      End If
    End If

    If moji = "0" Then
    Else
      If buna = 0 Then
        tugix += 5
      Else
        gb.DrawString(moji, fnmoji, Brushes.Black, tugix, 15)
        tugix += moji.Length * 30 + 10
      End If

    End If

    ' The whole scratch bitmap, white background included, is copied onto bunvas.
    ggb.DrawImage(mgbb, xx, yy)
    Return tugix
  End Function

  ''' <summary>
  ''' Draws expression usn over denominator ssn, drawing the first "x" in the italic font, and
  ''' returns the width used. fu 0 draws no sign, positive "+", negative "−". Example: "2(x+3)" over
  ''' "5" gives a bar 161 wide, "x" at 45 and return 157.
  ''' </summary>
  Function bunsiki(itix As Integer, itiy As Integer, usn As String, ssn As String, fu As Integer) As Integer
    Dim usn1 As String = ""
    Dim usn2 As String = ""
    Dim tugix As Integer
    Dim ylen As Integer
    Dim kakkoiti As Integer
    Dim xiti As Integer
    Dim nagaihou As String

    If usn.Length > ssn.Length Then
      nagaihou = usn
    Else
      nagaihou = ssn
    End If

    ' Splits usn at the first "x"; usn1 is the text before it and usn2 the text after it.
    kakkoiti = usn.IndexOf("(")
    xiti = usn.IndexOf("x")
    If xiti < 0 Then
      usn1 = usn
    Else
      usn1 = usn.Substring(0, xiti)
      usn2 = usn.Substring(xiti + 1)
    End If

    ' Nothing to draw, so the width is 0.
    If ssn = "" And usn = "" Then
      Return 0
    End If
    gb.FillRectangle(Brushes.White, 0, 0, 350, 160)

    Dim fugouhaba As Integer
    If fu = 0 Then
      fugouhaba = 0
    Else
      If fu > 0 Then
        gb.DrawString("+", fnt, Brushes.Black, 0, 23)
        fugouhaba = 40
      Else
        gb.DrawString("-", fnt, Brushes.Black, 0, 23)
        fugouhaba = 40
      End If

    End If

    If ssn = "1" Then
      If xiti < 0 Then
        fugouhaba -= 10
        gb.DrawString(usn, fnt, Brushes.Black, fugouhaba, 23)
        ggb.DrawImage(mgbb, itix, itiy)
        tugix = 27 * nagaihou.Length + 10 + fugouhaba - 8
      Else
        fugouhaba -= 10
        Dim xmaehaba As Integer = usn1.Length * 30
        ' After a parenthesis, the "x" moves 15 pixels left because "(" is narrow.
        If kakkoiti >= 0 Then
          xmaehaba -= 15
        End If
        gb.DrawString(usn1, fnt, Brushes.Black, fugouhaba, 23)
        gb.DrawString("x", fnmoji, Brushes.Black, xmaehaba + fugouhaba, 15)
        gb.DrawString(usn2, fnt, Brushes.Black, xmaehaba + 30 + fugouhaba, 23)
        ggb.DrawImage(mgbb, itix, itiy)
        tugix = 27 * nagaihou.Length + 10 + fugouhaba
      End If

    Else
      If xiti < 0 Then

        gb.DrawLine(bunpen, fugouhaba, 51, 27 * nagaihou.Length + 19 + fugouhaba, 51)
        Dim sabun As Integer = (Math.Abs(usn.Length - ssn.Length) * 27) / 2


        If usn.Length > ssn.Length Then
          gb.DrawString(usn1, fnt, Brushes.Black, 1 + fugouhaba, 0)
          gb.DrawString(ssn, fnt, Brushes.Black, 1 + fugouhaba + sabun, 48)
        Else
          gb.DrawString(usn1, fnt, Brushes.Black, 1 + fugouhaba + sabun, 0)
          gb.DrawString(ssn, fnt, Brushes.Black, 1 + fugouhaba, 48)
        End If
        ggb.DrawImage(mgbb, itix, itiy)

        tugix = 15 + 27 * nagaihou.Length + fugouhaba
      Else
        If kakkoiti >= 0 Then
          gb.DrawLine(bunpen, fugouhaba, 51, 27 * nagaihou.Length + fugouhaba - 1, 51)
        Else
          gb.DrawLine(bunpen, fugouhaba, 51, 27 * nagaihou.Length + fugouhaba + 19, 51)
        End If
        ' Integer assignment rounds half to even, so a difference of 5 characters gives 67.5,
        ' which becomes 68.
        Dim sabun As Integer = (Math.Abs(usn.Length - ssn.Length) * 27) / 2
        Dim xmaehaba As Integer = usn1.Length * 30
        tugix = 15 + 27 * nagaihou.Length + fugouhaba
        If kakkoiti >= 0 Then
          xmaehaba -= 15
          tugix = 27 * nagaihou.Length - 5 + fugouhaba
        End If
        If usn.Length > ssn.Length Then
          gb.DrawString(usn1, fnt, Brushes.Black, fugouhaba, 0)
          gb.DrawString("x", fnmoji, Brushes.Black, xmaehaba + fugouhaba, -8)
          gb.DrawString(usn2, fnt, Brushes.Black, xmaehaba + fugouhaba + 30, 0)
          gb.DrawString(ssn, fnt, Brushes.Black, 1 + fugouhaba + sabun, 48)
        Else
          gb.DrawString(usn1, fnt, Brushes.Black, sabun + fugouhaba, 0)
          gb.DrawString("x", fnmoji, Brushes.Black, xmaehaba + sabun + fugouhaba, -8)
          gb.DrawString(usn2, fnt, Brushes.Black, xmaehaba + 30 + sabun + fugouhaba, 0)
          gb.DrawString(ssn, fnt, Brushes.Black, 1 + fugouhaba, 48)
        End If
        ggb.DrawImage(mgbb, itix, itiy)
      End If
    End If

    Return tugix


  End Function

  ''' <summary>
  ''' Leaving any answer box re-enables the Button4 sign cycle and resets Button5's colour.
  ''' </summary>
  Private Sub TextBox5_LostFocus(sender As Object, e As EventArgs) Handles TextBox5.LostFocus
    gamen = True
    Button5.BackColor = Color.Aquamarine
  End Sub

  Private Sub TextBox6_LostFocus(sender As Object, e As EventArgs) Handles TextBox6.LostFocus
    gamen = True
    Button5.BackColor = Color.Aquamarine
  End Sub

  Private Sub TextBox7_LostFocus(sender As Object, e As EventArgs) Handles TextBox7.LostFocus
    gamen = True
    Button5.BackColor = Color.Aquamarine
  End Sub
End Class
