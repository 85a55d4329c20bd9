''' <summary>
''' Dialog that builds three random passwords of 4 to 25 characters (mixed, letters only, digits
''' only) and, on close, hands the chosen one to an entry form.
''' </summary>
Public Class Form7
    ''' <summary>
    ''' Random whose two-argument Next draws from RNGCryptoServiceProvider. Only that overload is
    ''' overridden; Next(), Next(maxValue) and NextDouble keep the base seeded implementation, so
    ''' callers here must use Next(minValue, maxValue).
    ''' </summary>
    Private Class CryptoRandom
        Inherits Random
        ''' <summary>
        ''' The provider is created with each CryptoRandom, and Button1_Click makes one CryptoRandom
        ''' per click, so every generation run reads from its own provider. The state that the
        ''' inherited Random constructor seeds is never consulted by the overridden overload.
        ''' </summary>
        Private ReadOnly rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
        ''' <summary>
        ''' The name is bracketed because Next is a Visual Basic keyword. This form calls it with
        ''' four ranges: 2 for case, 36 for a mixed symbol, 26 for a letter and 10 for a digit. Each
        ''' call reads at least four fresh bytes and returns each value from minValue to maxValue -
        ''' 1 with equal probability.
        ''' </summary>
        Public Overrides Function [Next](ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
            ' Computed in Long so the difference cannot overflow Integer. Next(Integer.MinValue,
            ' Integer.MaxValue) gives a range of 4294967295.
            Dim range As Long = CLng(maxValue) - minValue
            ' Equal bounds return minValue, as Random does. A maxValue below minValue also returns
            ' minValue instead of throwing.
            If range <= 0 Then
                ' No bytes are read from the provider on this path, so an empty range returns at
                ' once and cannot enter the sampling loop.
                Return minValue
            End If
            ' Dim buffer(3) declares indices 0 to 3, which are the four bytes ToUInt32 reads. The
            ' same array is refilled on every retry.
            Dim buffer(3) As Byte
            ' Rejection sampling: only values below the largest multiple of range that fits in
            ' 2^32 are kept, so every remainder is equally likely. For range 36, 2^32 Mod 36 is 4,
            ' so limit is 4294967292 and only the top 4 of the 4294967296 possible values are
            ' redrawn. For range 2 nothing is ever redrawn.
            Dim limit As Long = 4294967296L - (4294967296L Mod range)
            ' Declared outside the loop so that both the Loop While test and the final Return can
            ' read the last accepted draw. For range 26, 2^32 Mod 26 is 22, so the limit is
            ' 4294967274. For range 10 the remainder is 6 and the limit is 4294967290.
            Dim value As Long
            ' Do ... Loop While tests after the body, so at least one draw always happens. Example
            ' for Next(1, 37): a draw of 4294967291 is below the limit of 4294967292, so it is
            ' kept; 4294967291 Mod 36 is 35, and the result is 1 + 35 = 36. A draw of 4294967292
            ' is redrawn.
            Do
                ' Each pass refills all four bytes, so a rejected value leaves nothing that could
                ' influence the next attempt.
                rng.GetBytes(buffer)
                ' ToUInt32 yields 0 to 4294967295, which Long holds with no sign change. The loop
                ' repeats only while the value falls in the rejected top band.
                value = BitConverter.ToUInt32(buffer, 0)
            Loop While value >= limit
            ' maxValue is exclusive: the result lies from minValue to maxValue - 1. Next(1, 37)
            ' yields 1 to 36 and Next(1, 3) yields 1 or 2. The Long sum is always below maxValue,
            ' so CInt cannot overflow.
            Return CInt(minValue + (value Mod range))
        End Function
    End Class
    ''' <summary>
    ''' Copies the text of the box whose radio button is checked into TextBox3 of the form chosen by
    ''' intCheck.
    ''' </summary>
    Private Sub Form7_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Values 1 to 4 select FormT, FormU, FormT3 and FormU3. Any other value writes nothing.
        If intCheck = 1 Then
            ' Runs on every close, from Button2 or from the title bar. RadioButton4 leaves the
            ' target text as it was; it stays checked until a password has been generated, so
            ' closing early changes nothing.
            If RadioButton1.Checked = True Then
                ' RadioButton1 pairs with TextBox1, the mixed letters-and-digits password. If
                ' Button1 was clicked several times, only the text from the last run is copied.
                FormT.TextBox3.Text = TextBox1.Text
            ElseIf RadioButton2.Checked = True Then
                ' RadioButton2 pairs with TextBox2, the letters-only password.
                FormT.TextBox3.Text = TextBox2.Text
            ElseIf RadioButton3.Checked = True Then
                ' The TextBox3 on the right is this dialog's digits-only box, and the one on the
                ' left belongs to FormT. Because the copy is text, a password such as "0042"
                ' arrives with its leading zeros.
                FormT.TextBox3.Text = TextBox3.Text
            ElseIf RadioButton4.Checked = True Then
            End If
        ElseIf intCheck = 2 Then
            ' This branch uses the same three-way mapping as the intCheck = 1 branch, with FormU
            ' as the target. A change to which box feeds which button has to be made in all four
            ' branches to keep them consistent.
            If RadioButton1.Checked = True Then
                ' FormU's TextBox3 receives the mixed password.
                FormU.TextBox3.Text = TextBox1.Text
            ElseIf RadioButton2.Checked = True Then
                FormU.TextBox3.Text = TextBox2.Text
            ElseIf RadioButton3.Checked = True Then
                ' The left TextBox3 belongs to FormU, and the right one is this dialog's
                ' digits-only box.
                FormU.TextBox3.Text = TextBox3.Text
            ElseIf RadioButton4.Checked = True Then
            End If
        ElseIf intCheck = 3 Then
            ' The third target is FormT3, again with RadioButton1 to RadioButton3 mapped to
            ' TextBox1 to TextBox3.
            If RadioButton1.Checked = True Then
                FormT3.TextBox3.Text = TextBox1.Text
            ElseIf RadioButton2.Checked = True Then
                FormT3.TextBox3.Text = TextBox2.Text
            ElseIf RadioButton3.Checked = True Then
                FormT3.TextBox3.Text = TextBox3.Text
            ElseIf RadioButton4.Checked = True Then
            End If
        ElseIf intCheck = 4 Then
            ' The fourth target is FormU3. After this branch, intCheck values 1 to 4 each have a
            ' writer, and any other value falls through the outer If.
            If RadioButton1.Checked = True Then
                FormU3.TextBox3.Text = TextBox1.Text
            ElseIf RadioButton2.Checked = True Then
                FormU3.TextBox3.Text = TextBox2.Text
            ElseIf RadioButton3.Checked = True Then
                FormU3.TextBox3.Text = TextBox3.Text
            ElseIf RadioButton4.Checked = True Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs when the dialog loads, before it is shown. It copies the transparency setting from Form
    ''' and selects the first entry in all three length lists, so Button1 has usable lengths without
    ''' any user input.
    ''' </summary>
    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Cursor.Current changes only the cursor shown at this moment. The last statement of this
        ' handler puts the arrow back after setup.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor()
        ' The text of Form.ToolStripComboBox3 is divided as a number, so it must be numeric: "80"
        ' gives an opacity of 0.8. Non-numeric text throws before the lengths are set.
        Me.Opacity = Form.ToolStripComboBox3.Text / 100
        ' Index 0 is "4", so every length starts at 4, and the loops in Button1_Click never
        ' convert an empty Text.
        ComboBox1.SelectedIndex = 0
        ' The letters-only length also starts at index 0, which is "4".
        ComboBox2.SelectedIndex = 0
        ' The digits-only length starts at "4" too. A first click on Button1 without touching the
        ' lists therefore yields three 4-character passwords.
        ComboBox3.SelectedIndex = 0
        ' Restores the normal cursor once the opacity and the three lengths are set.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub
    ''' <summary>
    ''' The Close button does no copying itself. Form7_FormClosed does the copy, so closing from the
    ''' title bar has the same effect as this button.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closing raises FormClosed, which does the copy.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the three passwords one after another, each with its own loop over its own length
    ''' list. It writes them to TextBox1, TextBox2 and TextBox3, then enables the choice buttons.
    ''' Each loop takes the first character's case and symbol from draws made before it starts, and
    ''' the next character's from draws at the end of every pass.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A wait cursor is shown while the three loops run. The last statement of this handler
        ' restores the arrow.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor()
        ' Every draw below uses Next(minValue, maxValue), the only overload backed by the crypto
        ' provider.
        Dim rnd As New CryptoRandom()
        ' kigou 1 keeps the letter lowercase and 2 uppercases it. Digits are appended unchanged
        ' whatever its value.
        Dim kigou As Integer = rnd.Next(1, 3)
        ' 1 to 26 select a letter and 27 to 36 a digit. A digit appears with probability 10/36 per
        ' character; each single digit has 1/36, while each cased letter has only 1/72.
        Dim su As Integer = rnd.Next(1, 37)
        ' Holds the lowercase letter or digit picked in the current pass. Only the matching branch
        ' assigns it, and it is read only inside that branch.
        Dim word As String
        ' Holds the password under construction for one loop at a time. Its content is written to
        ' that loop's text box right after the loop ends.
        Dim words As String = Nothing
        ' This loop counter is shared by all three loops. It only counts passes and is never read
        ' inside the loop bodies.
        Dim i As Integer
        ' The selected text, "4" to "25", is converted to Integer once when the loop starts. Every
        ' su value from 1 to 36 matches one branch, so the password gets exactly that many
        ' characters; "8" gives 8.
        For i = 1 To ComboBox1.Text
            ' su 1 to 26 map alphabetically to "a" to "z". For example, su 1 gives "a", su 3 with
            ' kigou 2 appends "C", and su 26 gives "z".
            If su = 1 Then
                ' Every letter branch repeats one pattern: set word, then start or extend words,
                ' uppercasing when kigou is 2.
                word = "a"
                ' words = Nothing is also true when words is an empty string. This branch only
                ' places the first character and gives the same result as appending.
                If words = Nothing Then
                    If kigou = 1 Then
                        ' First character, lowercase: su 1 with kigou 1 makes words "a".
                        words = word
                    Else
                        ' First character, uppercase: su 1 with kigou 2 makes words "A".
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    ' Characters are appended on the right, so the password reads in draw order.
                    ' If words is "x", then su 1 with kigou 1 gives "xa".
                    words = words & word
                Else
                    ' ToUpper returns a new string and leaves word as "a". The next matching pass
                    ' overwrites word in any case.
                    words = words & word.ToUpper
                End If
            ElseIf su = 2 Then
                ' su 2 gives "b". The letter branches differ only in the letter assigned at this
                ' point.
                word = "b"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 3 Then
                word = "c"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 4 Then
                word = "d"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 5 Then
                ' Example: after "q7", su 5 with kigou 2 gives "q7E".
                word = "e"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 6 Then
                word = "f"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 7 Then
                word = "g"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 8 Then
                word = "h"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 9 Then
                ' su 9 gives "i". ToUpper uses the current culture, so the uppercase form follows
                ' that culture's casing rules.
                word = "i"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 10 Then
                word = "j"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 11 Then
                word = "k"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 12 Then
                word = "l"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 13 Then
                word = "m"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 14 Then
                word = "n"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 15 Then
                word = "o"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 16 Then
                word = "p"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 17 Then
                word = "q"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 18 Then
                word = "r"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 19 Then
                word = "s"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 20 Then
                word = "t"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 21 Then
                word = "u"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 22 Then
                word = "v"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 23 Then
                word = "w"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 24 Then
                word = "x"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 25 Then
                word = "y"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 26 Then
                ' This is the last letter branch: su 26 gives "z". Values 27 to 36 go on to the
                ' digit branches.
                word = "z"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 27 Then
                ' The digit branches map su 27 to 36 onto "0" to "9", so the digit is su - 27. For
                ' example, su 27 gives "0", su 31 gives "4" and su 36 gives "9".
                word = "0"
                If words = Nothing Then
                    ' Digits have no case, so kigou is drawn for these passes but not read here.
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 28 Then
                word = "1"
                If words = Nothing Then
                    ' su 28 gives "1". Following a "B", it produces "B1".
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 29 Then
                word = "2"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 30 Then
                word = "3"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 31 Then
                word = "4"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 32 Then
                word = "5"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 33 Then
                word = "6"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 34 Then
                word = "7"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 35 Then
                word = "8"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 36 Then
                ' su 36 is the highest value Next(1, 37) can return, and it gives "9".
                word = "9"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            End If
            ' Each character's case and symbol are drawn at the end of the previous pass. The draw
            ' before the loop must therefore use the same ranges, 1 to 2 and 1 to 36, or only the
            ' first character would follow a different distribution.
            kigou = rnd.Next(1, 3)
            ' After the final pass, these two draws are discarded, because the letters loop draws
            ' its own starting values before it begins.
            su = rnd.Next(1, 37)

        Next

        ' Lengths 4 to 25 fit the box's MaxLength of 25.
        TextBox1.Text = words

        ' Reset so the letters-only password does not start with the mixed one.
        words = Nothing

        ' Sets the case of the first letter of the letters-only password, using the same 1 to 2
        ' range as inside the loop.
        kigou = rnd.Next(1, 3)
        ' su must be redrawn here. The last draw of the previous loop can be 27 to 36, which
        ' matches no branch of this loop and would leave the letters-only password one character
        ' short.
        su = rnd.Next(1, 27)

        ' Letters only: each of the 52 cased letters has probability 1/52 per character.
        For i = 1 To ComboBox2.Text

            ' This loop uses the same mapping as the first loop: su 1 is "a" and su 26 is "z". su
            ' never exceeds 26 here, so every pass appends exactly one letter, and length "6"
            ' gives a 6-letter string.
            If su = 1 Then
                word = "a"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If

            ElseIf su = 2 Then
                word = "b"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 3 Then
                word = "c"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 4 Then
                word = "d"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 5 Then
                ' su 5 with kigou 1 gives "e". With kigou 2, it gives "E".
                word = "e"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 6 Then
                word = "f"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 7 Then
                word = "g"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 8 Then
                word = "h"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 9 Then
                word = "i"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 10 Then
                word = "j"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 11 Then
                word = "k"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 12 Then
                word = "l"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 13 Then
                word = "m"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 14 Then
                word = "n"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 15 Then
                word = "o"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 16 Then
                word = "p"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 17 Then
                word = "q"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 18 Then
                word = "r"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 19 Then
                word = "s"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 20 Then
                word = "t"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 21 Then
                word = "u"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 22 Then
                word = "v"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 23 Then
                word = "w"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 24 Then
                word = "x"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 25 Then
                word = "y"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            ElseIf su = 26 Then
                ' This is the last branch of the letters loop. No digit branches follow, so
                ' TextBox2 can only receive letters.
                word = "z"
                If words = Nothing Then
                    If kigou = 1 Then
                        words = word
                    Else
                        words = word.ToUpper
                    End If
                ElseIf kigou = 1 Then
                    words = words & word
                Else
                    words = words & word.ToUpper
                End If
            End If

            ' Ranges must match the draw before this loop: 1 to 2 and 1 to 26.
            kigou = rnd.Next(1, 3)
            ' The su drawn here stays within 1 to 26, which matches the branches above.
            su = rnd.Next(1, 27)

        Next

        ' The letters-only password goes to TextBox2, the box that RadioButton2 copies on close.
        TextBox2.Text = words

        ' Reset so the digits-only password starts empty.
        words = Nothing

        ' Drawn in the same way as before the earlier loops, but none of the digit branches reads
        ' kigou.
        kigou = rnd.Next(1, 3)
        ' Redrawn for the same reason: the letters loop leaves su at 1 to 26, and 11 to 26 would
        ' match no digit branch and drop the first digit.
        su = rnd.Next(1, 11)

        ' Digits only: su 1 to 10 maps to "0" to "9", each with probability 1/10 per character.
        For i = 1 To ComboBox3.Text

            ' Here su 1 to 10 map to "0" to "9", so the digit is su - 1. For example, su 1 gives
            ' "0", su 5 gives "4" and su 10 gives "9". The offset differs from the mixed loop,
            ' where digits start at su 27.
            If su = 1 Then
                word = "0"
                If words = Nothing Then
                    ' The first digit starts the string. A length of 4 takes four passes, each
                    ' adding one digit.
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 2 Then
                word = "1"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 3 Then
                word = "2"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 4 Then
                word = "3"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 5 Then
                word = "4"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 6 Then
                word = "5"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 7 Then
                word = "6"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 8 Then
                word = "7"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 9 Then
                word = "8"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            ElseIf su = 10 Then
                ' su 10 is the largest value Next(1, 11) returns, and it gives "9".
                word = "9"
                If words = Nothing Then
                    words = word
                Else
                    words = words & word
                End If
            End If

            kigou = rnd.Next(1, 3)
            ' This uses the same 1 to 10 range as the draw before the loop, so every pass appends
            ' one digit.
            su = rnd.Next(1, 11)

        Next

        ' The password is stored as text, so leading zeros survive. For example, su values 1, 1, 5
        ' and 3 produce "0042".
        TextBox3.Text = words

        words = Nothing

        ' RadioButton1 to RadioButton3 start disabled, so no password can be chosen before the
        ' first generation. Regenerating keeps the current choice, and closing copies whatever
        ' text that box then holds.
        If RadioButton1.Enabled = False Then
            ' One check covers all three buttons because they are enabled together. On later
            ' clicks the If is false and nothing changes.
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            RadioButton3.Enabled = True
        End If

        ' Restores the normal cursor once all three boxes have been filled.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

    End Sub
    ''' <summary>
    ''' Each handler sets all four states so exactly one stays checked. The FormClosed chain takes
    ''' the first checked button in order.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        ' Chooses the mixed password, so FormClosed copies TextBox1.
        RadioButton1.Checked = True
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioButton4.Checked = False
    End Sub
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        ' Chooses the letters-only password in TextBox2.
        RadioButton1.Checked = False
        RadioButton2.Checked = True
        RadioButton3.Checked = False
        RadioButton4.Checked = False
    End Sub
    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        ' Chooses the digits-only password in TextBox3.
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = True
        RadioButton4.Checked = False
    End Sub
    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        ' Chooses no password. With RadioButton4 checked, FormClosed copies nothing and the
        ' target's TextBox3 keeps its text.
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioButton4.Checked = True
    End Sub
End Class
