''' <summary>
''' Lets the user type a scene header, uppercased as it is typed, and puts it into the main
''' screenplay document when Enter or the include button is pressed. The caret's line in the main
''' document is captured when the form loads. That line number goes with the header into the data
''' set and the highlight. The header is optionally prefixed with the chosen INT./EXT. item and
''' pasted through the clipboard at the main caret. It is then struck through, highlighted and
''' cleared, and the form hides. The other buttons toggle font styles, change case, clear the box or
''' close the form.
''' </summary>
Public Class CreateHeader
    Dim parser As New ParsingClass
    ''' <summary>
    ''' Zero-based line in the main document where the caret stood at load, reused by both the
    ''' data-set entry and the highlight.
    ''' </summary>
    Dim thelinenumber As Integer = 0
    Private Sub CreateHeader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' The index of the first character on the caret's line is turned into that line's
            ' number, e.g. a caret anywhere on the third line gives 2.
            thelinenumber = ScreenplayToNovel.RichTextBox1.GetLineFromCharIndex(ScreenplayToNovel.RichTextBox1.GetFirstCharIndexOfCurrentLine())

        Catch ex As Exception

            MsgBox("Error code 10-001: Error in loading form window.")

        End Try

    End Sub
    Private Sub richtextbox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RichTextBox1.KeyPress

        Try

            ' Runs before the key is inserted, so the mirror shows the text as it was before this
            ' keystroke.
            TextBox1.Text = RichTextBox1.Rtf

            ' Letters are raised as typed, so typing 'k' puts 'K' in the box.
            If (Char.IsLower(e.KeyChar)) Then

                e.KeyChar = Char.ToUpper(e.KeyChar)

            End If

            ' Chr(13) is the carriage return sent by Enter.
            If (e.KeyChar = Chr(13)) Then

                ' Handled keeps the Enter key out of the box that IncludeHeaderInPlay clears.
                e.Handled = True
                IncludeHeaderInPlay()

            End If

        Catch ex As Exception

            MsgBox("Error code 10-003: Error in keypress function.")

        End Try

    End Sub
    Private Sub IncludeHeaderInPlay()

        Try

            ' The chosen INT. or EXT. and a space go before the typed header.
            Dim strheader As String = RichTextBox1.Text
            ' SelectedIndex is -1 when nothing is chosen, and the header then goes in unprefixed;
            ' otherwise "EXT" and "BEACH" give "EXT BEACH".
            If INT_EXT.SelectedIndex > -1 Then
                strheader = INT_EXT.SelectedItem & " " & strheader
            End If
            ' Plain-text format means no font styling from the header box reaches the main
            ' document.
            Clipboard.SetText(strheader, TextDataFormat.Text)

            ' Inserts at the main document's caret and replaces any selection there; the caret
            ' then stands after the pasted header, which is selected.
            ScreenplayToNovel.RichTextBox1.Paste()
            ' The header is recorded once it is in the document, so a failed paste records nothing.
            ScreenplayToNovel.AddLineToDataSet(ScreenplayToNovel.intLineCount, "HEADER", UCase(strheader), "Description", thelinenumber, UCase(strheader))
            ' Steps back from the caret by the header's length to select just the pasted text,
            ' e.g. caret 100 and a 12-character header select 88 to 100.
            ScreenplayToNovel.RichTextBox1.Select(ScreenplayToNovel.RichTextBox1.SelectionStart - strheader.Length, strheader.Length)

            ' Acts on that selection in the main document, flipping its strikeout.
            togglestrikeout()

            ScreenplayToNovel.RichTextBox1.DeselectAll()
            ScreenplayToNovel.highlighttext(UCase(strheader), thelinenumber, "LightGreen")

            RichTextBox1.Clear()

        Catch ex As Exception

            MsgBox("Error code 10-004: Error in creating header.")

        End Try

        ' Outside the Try, so the form hides even after an error.
        Me.Hide()
        ' Under Mono, a dialog that ends with Hide leaves the forms it disabled disabled.
        ScreenplayToNovel.Enabled = True

    End Sub
    Private Sub IncludeHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeHeader.Click

        IncludeHeaderInPlay()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        RichTextBox1.Clear()

    End Sub

    ''' <summary>
    ''' True is -1 in VB, so negating a flag gives 0 or 1 and each term adds its style or nothing;
    ''' for bold, non-italic text the sum is Bold plus Italic.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        With RichTextBox1.SelectionFont

            Dim fs As New FontStyle
            fs += -(Not .Italic) * FontStyle.Italic
            fs += -.Underline * FontStyle.Underline
            fs += -.Bold * FontStyle.Bold
            fs += -.Strikeout * FontStyle.Strikeout
            RichTextBox1.SelectionFont = New Font(RichTextBox1.SelectionFont, fs)

        End With

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        With RichTextBox1.SelectionFont

            Dim fs As New FontStyle
            fs += -(Not .Underline) * FontStyle.Underline
            fs += -.Italic * FontStyle.Italic
            fs += -.Bold * FontStyle.Bold
            fs += -.Strikeout * FontStyle.Strikeout
            RichTextBox1.SelectionFont = New Font(RichTextBox1.SelectionFont, fs)

        End With

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        With RichTextBox1.SelectionFont

            Dim fs As New FontStyle
            fs += -(Not .Strikeout) * FontStyle.Strikeout
            fs += -.Underline * FontStyle.Underline
            fs += -.Bold * FontStyle.Bold
            fs += -.Italic * FontStyle.Italic
            RichTextBox1.SelectionFont = New Font(RichTextBox1.SelectionFont, fs)

        End With

    End Sub
    ''' <summary>
    ''' Same toggle as the strikeout button but on the main document's current selection.
    ''' </summary>
    Private Sub togglestrikeout()

        With ScreenplayToNovel.RichTextBox1.SelectionFont

            Dim fs As New FontStyle
            fs += -(Not .Strikeout) * FontStyle.Strikeout
            fs += -.Underline * FontStyle.Underline
            fs += -.Bold * FontStyle.Bold
            fs += -.Italic * FontStyle.Italic
            ScreenplayToNovel.RichTextBox1.SelectionFont = New Font(ScreenplayToNovel.RichTextBox1.SelectionFont, fs)

        End With

    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        With RichTextBox1.SelectionFont

            Dim fs As New FontStyle
            fs += -(Not .Bold) * FontStyle.Bold
            fs += -.Italic * FontStyle.Italic
            fs += -.Underline * FontStyle.Underline
            fs += -.Strikeout * FontStyle.Strikeout
            RichTextBox1.SelectionFont = New Font(RichTextBox1.SelectionFont, fs)

        End With

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' Only the selected text changes case, and its replacement keeps its position in the box.
        RichTextBox1.SelectedText = RichTextBox1.SelectedText.ToUpper

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        RichTextBox1.SelectedText = RichTextBox1.SelectedText.ToLower

    End Sub
End Class
