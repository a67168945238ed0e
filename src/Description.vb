' Walks the words of the text selected in the ScreenplayToNovel editor and looks each one up in an
' OleDb table chosen by its first letter, building a rewritten string in thetext. Load joins the
' selection into one line and scans it word by word. dodataquery appends a word unchanged, or its
' non-"Y" replacement, on its own; on a "Y" row it returns True and the scan pauses with the word
' highlighted gold. The Change, Change2 and Do Not Change buttons append the chosen form and call
' processdescription to resume from intThePlace and intnextplace, until the last word hands over
' to mydescriptionquestion. lineposition is the running character offset shared by the scan and
' highlighttext.
Imports System.Data.OleDb

Public Class Description

    ''' <summary>
    ''' Output being built. addline puts a space before every word it appends, so it starts with a
    ''' space once anything is added; for example "" followed by "cat" gives " cat".
    ''' </summary>
    Friend thetext As String = ""
    ''' <summary>
    ''' Zero-based line in ScreenplayToNovel.RichTextBox1 that held the caret at Load; DoneSave
    ''' passes it to AddLineToDataSet, and the reset paths set it back to 0.
    ''' </summary>
    Friend thelinenumber As Integer
    
    ' Buttons
    Private mypresenttext As String = ""
    ''' <summary>
    ''' Second candidate. It is set only when a second "Y" row arrives while mypresenttext is
    ''' already filled, and highlighttext shows ChangeButton2 only when it is non-empty.
    ''' </summary>
    Private mypresenttext2 As String = "" ' Change button2
    ''' <summary>
    ''' The word as read from the box, punctuation included, so Do Not Change appends exactly what
    ''' was written.
    ''' </summary>
    Private mypasttext As String = ""
    
    ''' <summary>
    ''' Zero-based offset in RichTextBox1.Text where the next word is expected to start. Each
    ''' processed word adds its length plus one for the separating space, and highlighttext starts
    ''' its search here.
    ''' </summary>
    Friend lineposition As Integer = 0
    ''' <summary>
    ''' Line index and word index of the word that paused the scan; the buttons resume on line
    ''' intThePlace at word intnextplace + 1.
    ''' </summary>
    Friend intThePlace As Integer = 0
    Friend intnextplace As Integer = 0
    Friend hasloaded As Boolean = False
    ''' <summary>
    ''' Set when the paused word was the final word of the final line, so a button click opens
    ''' mydescriptionquestion instead of resuming the scan.
    ''' </summary>
    Dim endofline As Boolean = False
    Dim parser As New ParsingClass
    ''' <summary>
    ''' highlighttext has already moved lineposition past a LightBlue word, so the scan reads this
    ''' flag to skip its own advance for that word.
    ''' </summary>
    Dim isblue As Boolean = False ' tell when did an insert with blue
    Dim addnewline As Boolean = False ' when adding bold line or when isblue is true

    ''' <summary>
    ''' Appends one space and then either a stored suggestion (past, present2, present) or thestring
    ''' itself for any other strType; this is why the button handlers pass an empty thestring.
    ''' </summary>
    Private Sub addline(ByVal thestring As String, ByVal strType As String)

        Try
            Select Case strType
                Case "past"
                    thetext = thetext + " " + mypasttext
                Case "present2"
                    thetext = thetext + " " + mypresenttext2
                Case "present"
                    thetext = thetext + " " + mypresenttext
                Case Else
                    thetext = thetext + " " + thestring
            End Select

            ' All the suggestions are cleared so the next lookup starts empty; dodataquery uses an
            ' empty mypresenttext to route the first "Y" row to ChangeButton, and highlighttext
            ' shows ChangeButton2 only for a non-empty mypresenttext2.
            mypresenttext = ""
            mypresenttext2 = ""
            mypasttext = ""
        Catch ex As Exception
            MsgBox("Error code 5-001: Error in adding a line.")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the rewritten thetext in the box in place of the original words.
    ''' </summary>
    Friend Sub highlightrichtextbox()

        Me.RichTextBox1.Clear()
        Me.RichTextBox1.Text = Me.thetext

    End Sub ' highlightrichtextbox

    ''' <summary>
    ''' Resumes the word scan at line intplace, word nextplace, and runs until a word needs a choice
    ''' or the last word is reached. A word that needs a choice is highlighted gold, its position is
    ''' saved, the buttons are shown and the method returns. Words that need no choice are appended
    ''' inside dodataquery, and only lineposition moves here. Load puts the whole selection on one
    ''' line, so the last word is normally on the last line.
    ''' </summary>
    Friend Sub processdescription(ByVal intplace As Integer, ByVal nextplace As Integer)

        Try
            Dim thelines() As String

            For i As Integer = intplace To Me.RichTextBox1.Lines.Count - 1

                ' Splitting on single spaces turns two spaces in a row into an empty word.
                ' dodataquery ignores an empty word, but lineposition still moves by one, which
                ' matches the extra space.
                thelines = Split(Me.RichTextBox1.Lines(i).Trim, " ")

                ' j starts at nextplace, so after a pause the words up to and including the paused
                ' one are not queried again.
                For j As Integer = nextplace To thelines.Count - 1

                    If j = thelines.Count - 1 Then

                        ' do data query on last word then
                        If dodataquery(thelines(j), i) And i = Me.RichTextBox1.Lines.Count - 1 Then

                            Me.intThePlace = i    'line number
                            Me.intnextplace = j   ' position in line
                            Me.DoNotchangeButton.Enabled = True
                            Me.DoNotchangeButton.Visible = True
                            Me.ChangeButton.Enabled = True
                            Me.ChangeButton.Visible = True

                            ' highlighttext also moves lineposition past this word, so the resumed
                            ' scan looks for the next word from there.
                            highlighttext(thelines(j), i, "gold")

                            endofline = True
                            Exit Sub

                        ElseIf i = Me.RichTextBox1.Lines.Count - 1 Then
                            Me.DoneSave.Visible = False
                            Me.DoNotchangeButton.Enabled = False
                            Me.DoneSave.Enabled = False
                            Me.ChangeButton.Enabled = False
                            Me.ChangeButton.Visible = False
                            Me.ChangeButton2.Enabled = False
                            Me.ChangeButton2.Visible = False
                            Me.DoNotchangeButton.Visible = False
                            ' Back to the start of the text before mydescriptionquestion runs
                            ' modally.
                            lineposition = 0
                            ' ask question here
                            mydescriptionquestion.ShowDialog()
                            ' this ask if we want to change the last text
                            Exit Sub
                        End If
                        ' Reached only when the last word is not on the last line; it marks that a
                        ' line break follows this word.
                        Me.addnewline = True
                        ' Do Data Query here
                        If dodataquery(thelines(j), i) Then
                            'process Done
                            Me.intThePlace = i    'line number
                            Me.intnextplace = j   ' position in line
                            Me.DoNotchangeButton.Enabled = True
                            Me.DoNotchangeButton.Visible = True
                            Me.ChangeButton.Enabled = True
                            Me.ChangeButton.Visible = True

                            highlighttext(thelines(j), i, "gold")
                            addnewline = False
                            Exit Sub
                        Else

                            Me.DoneSave.Visible = False
                            Me.DoNotchangeButton.Enabled = False
                            Me.DoneSave.Enabled = False
                            Me.ChangeButton.Enabled = False
                            Me.ChangeButton.Visible = False
                            Me.ChangeButton2.Enabled = False
                            Me.ChangeButton2.Visible = False
                            Me.DoNotchangeButton.Visible = False

                            ' Only a word left unhighlighted moves the offset here, e.g. "the" in
                            ' "the cat" moves it from 0 to 4. The flag is then cleared for the
                            ' next word.
                            If Me.isblue = False Then
                                lineposition = lineposition + thelines(j).Length + 1
                            End If
                            isblue = False
                            addnewline = False

                            ' Line break for the end of a source line, then recursion continues at
                            ' word 0 of the next line; the Exit Sub after the recursion stops this
                            ' loop from scanning that line a second time.
                            thetext = thetext + ControlChars.NewLine
                            processdescription(i + 1, 0)
                        End If ' dodataquery(thelines(j), i)
                        Exit Sub

                    Else

                        ' Middle word: a True result pauses here. Otherwise dodataquery has
                        ' already appended the word and the loop moves on.
                        If dodataquery(thelines(j), i) Then
                            ' process Done
                            Me.intThePlace = i    'line number
                            Me.intnextplace = j   ' position in line
                            Me.DoNotchangeButton.Enabled = True
                            Me.DoNotchangeButton.Visible = True
                            Me.ChangeButton.Enabled = True
                            Me.ChangeButton.Visible = True

                            highlighttext(thelines(j), i, "gold")
                            Exit Sub

                        Else

                            Me.DoneSave.Visible = False
                            Me.DoNotchangeButton.Enabled = False
                            Me.DoneSave.Enabled = False
                            Me.ChangeButton.Enabled = False
                            Me.ChangeButton.Visible = False
                            Me.ChangeButton2.Enabled = False
                            Me.ChangeButton2.Visible = False
                            Me.DoNotchangeButton.Visible = False

                            If Me.isblue = False Then
                                lineposition = lineposition + thelines(j).Length + 1
                            End If
                            isblue = False
                        End If
                    End If
                Next

            Next i

        Catch ex As Exception
            MsgBox("Error code 5-002: Error in processing description.")
        End Try

    End Sub

    ''' <summary>
    ''' Removes . , ; : ? ( ) - and ! anywhere in the word so that only the bare form is used as the
    ''' lookup key, e.g. "(walks)," becomes "walks". Highlighting and mypasttext still use the
    ''' unstripped word.
    ''' </summary>
    Private Function stripper(ByVal strString As String) As String

        Try
            Dim temp As String
            temp = strString
            temp = temp.Replace(".", "")
            temp = temp.Replace(",", "")
            temp = temp.Replace(";", "")
            temp = temp.Replace(":", "")
            temp = temp.Replace("?", "")
            temp = temp.Replace(")", "")
            temp = temp.Replace("(", "")
            temp = temp.Replace("-", "")
            temp = temp.Replace("!", "")
            stripper = temp

        Catch ex As Exception
            MsgBox("Error code 5-003: Error in replace function.")
        End Try

    End Function

    ''' <summary>
    ''' Decides what happens to one word. It returns True only when the loop over rows ends after a
    ''' "Y" row, which means the user must choose. Empty input returns False at once, a lone space
    ''' is dropped, and a word containing an apostrophe is appended unchanged without a lookup. A
    ''' word whose first character is not in letters, or whose query returns no rows, is also
    ''' appended unchanged.
    ''' </summary>
    Private Function dodataquery(ByVal dataquerystring As String, _
                                 ByVal theplace As Integer) As Boolean


        ' theplace is LINE NUMBER
        Dim boolreturn As Boolean = False
        ' Stays True only when no row is read, and that is what triggers the unchanged append
        ' after the lookup.
        Dim boolAdd As Boolean = True
        If dataquerystring <> "" Then

            ' Created on every call but opened only when a lookup is made; the Catch closes it as
            ' well.
            Dim myconnection As _
            New System.Data.OleDb.OleDbConnection(ScreenplayToNovel.connString)
            Try

                ' bypass if there's a ' in the word
                If dataquerystring.Contains("'") Or dataquerystring = " " Then
                    ' A lone space adds nothing. A word with an apostrophe is appended, and the
                    ' jump skips the boolAdd append below so the word is added only once.
                    If dataquerystring = " " Then GoTo bypass
                    addline(dataquerystring, "")
                    GoTo bypass
                End If

                Dim letters() As String = {"a", "b", "c", "d", "e", "f", "g", _
                                           "h", "i", "j", "k", "l", "m", "n", _
                                           "o", "p", "q", "r", "s", "t", "u", _
                                           "v", "w", "x", "y", "z"}

                ' Only the first character picks the table. Because it must equal an entry of
                ' letters, the table name below is limited to ALPHA_A through ALPHA_Z and their
                ' _NOVEL forms.
                Dim firstletter As String = Mid(dataquerystring, 1, 1)
                Dim letter As String = ""
                Dim islookedup As Boolean = False

                For Each letter In letters
                    If letter = firstletter Then
                        islookedup = True
                        Exit For
                    End If
                Next

                If islookedup Then
                    Dim resultcol As String
                    Dim mystructure As String = ""
                    ' bchoice swaps the key column and the result column. False searches the
                    ' plural column of ALPHA_X and takes Past; True searches Past in ALPHA_X_NOVEL
                    ' and takes Plural. For example, with False and the word "walks.", ALPHA_W is
                    ' queried with plural = "walks".
                    If ScreenplayOrNovel.bchoice = False Then
                        resultcol = "past"
                        mystructure = "SELECT Past,YesNo,Plural From ALPHA_" + _
                        firstletter.ToUpper + " WHERE plural = ?;"
                    Else
                        resultcol = "plural"
                        mystructure = "SELECT Past,YesNo,Plural From ALPHA_" + _
                        firstletter.ToUpper + "_NOVEL WHERE Past = ?;"
                    End If

                    Dim mycmd1 As System.Data.OleDb.OleDbCommand

                    mycmd1 = New System.Data.OleDb.OleDbCommand(mystructure, myconnection)
                    ' OleDb binds ? placeholders by position, so the parameter name plays no part;
                    ' the key is the stripped and trimmed word.
                    mycmd1.Parameters.AddWithValue("?", Trim(stripper(dataquerystring)))

                    Dim myAdapter1 As New System.Data.OleDb.OleDbDataAdapter

                    myAdapter1.SelectCommand = mycmd1

                    Dim dataSet1 As New System.Data.DataSet

                    myconnection.Open()

                    ' Fill loads every matching row into a table named Screen before any row is
                    ' examined.
                    myAdapter1.Fill(dataSet1, "Screen")

                    Dim Table1 As System.Data.DataTable
                    Dim row As System.Data.DataRow

                    Table1 = dataSet1.Tables("Screen")

                    ' The first "Y" row fills mypresenttext and the ChangeButton caption, and
                    ' mypasttext keeps the word as it stands in the text for Do Not Change. A
                    ' second "Y" row, found while mypresenttext is set, fills mypresenttext2 and
                    ' ends the loop. A non-"Y" row is applied at once without asking: its value is
                    ' appended, the word is marked LightBlue, and the method returns False.
                    For Each row In Table1.Rows()

                        ' Any row at all means the word was dealt with here, so the unchanged
                        ' append below is skipped.
                        boolAdd = False
                        If row("YesNo") = "Y" Then
                            boolreturn = True
                            If Me.mypresenttext.Length > 0 Then
                                Me.mypresenttext2 = row(resultcol)
                                Me.ChangeButton2.Text = "Change to: " & row(resultcol) & "?"
                                Exit For
                            Else
                                Me.mypresenttext = row(resultcol)
                                Me.ChangeButton.Text = "Change to: " & row(resultcol) & "?"
                                Me.mypasttext = dataquerystring
                            End If

                        Else

                            addline(row(resultcol), "")
                            highlighttext(dataquerystring, theplace, "LightBlue")
                            boolreturn = False
                            isblue = True
                            Exit For
                        End If
                    Next

                    dataSet1.Dispose()
                    myconnection.Close()
                    mycmd1.Dispose()

                End If ' is excluded

                If boolAdd = True Then
                    addline(dataquerystring, "")
                End If


bypass:

            Catch ex As Exception
                ' On any failure the connection is closed and the message is shown. The method
                ' still returns whatever boolreturn held, so a failure before any "Y" row reads as
                ' no choice needed.
                myconnection.Close()
                MsgBox(ex.Message)
            End Try

        End If
        ' Return value
        Return boolreturn

    End Function

    ''' <summary>
    ''' Finds texttohighlight from lineposition onward without regard to case, paints its background
    ''' in the named color and moves lineposition past it. InStr is one-based and lineposition is
    ''' zero-based, hence lineposition + 1 for the search and myposition - 1 for Select. Example: in
    ''' "the cat sat" with lineposition 4, InStr finds "cat" at 5, Select(4, 3) marks it, and
    ''' lineposition becomes 8.
    ''' </summary>
    Friend Sub highlighttext(ByVal texttohighlight As String, ByVal intplace As Integer, _
                             ByVal strcolor As String)

        Try
            Dim myposition As Integer = InStr(lineposition + 1, Me.RichTextBox1.Text, texttohighlight, CompareMethod.Text)

            ' No match found, display appropriate error message
            If myposition <= 0 Then

                ' When nothing is found, lineposition is left unchanged.
                MessageBox.Show("String: '" & texttohighlight & "' not found", "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                With Me.RichTextBox1
                    .Focus()
                    ' Highlight the text in the RTB control with the given color so that the users
                    ' can easily see which text was found
                    .Select(myposition - 1, texttohighlight.Length)
                    ' Color.FromName turns the name passed in, "gold" or "LightBlue" in this form,
                    ' into the known color.
                    .SelectionBackColor = Color.FromName(strcolor)
                    .ScrollToCaret()
                    ' Dropping the selection after painting leaves only the back color as the
                    ' mark.
                    .DeselectAll()

                End With

                ' Only a gold highlight means a choice is pending, so only gold shows the buttons;
                ' ChangeButton2 joins them when a second candidate was found.
                If strcolor = "gold" Then
                    Me.ChangeButton.Visible = True
                    Me.DoNotchangeButton.Visible = True
                    Me.DoNotchangeButton.Enabled = True
                    Me.ChangeButton.Enabled = True
                    If Me.mypresenttext2.Length > 0 Then
                        Me.ChangeButton2.Visible = True
                        Me.ChangeButton2.Enabled = True
                    End If
                End If

                ' Move the search position just after the last found text
                lineposition = lineposition + texttohighlight.Length + 1
            End If

        Catch ex As Exception
            MsgBox("Error code 5-005: Highlight function.")
        End Try

    End Sub

    ''' <summary>
    ''' Clears text and position state so that the next showing of the form starts from the first
    ''' word with an empty thetext.
    ''' </summary>
    Private Sub description_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' reset variables here
        ' to be able to open the form next time
        Me.thelinenumber = 0
        Me.thetext = ""
        Me.lineposition = 0
        Me.intThePlace = 0
        Me.intnextplace = 0
        Me.RichTextBox1.Clear()

    End Sub

    Public Sub description_Load(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.Button1.Enabled = False
            Me.Button1.Visible = False
            Me.Button4.Enabled = False
            Me.Button4.Visible = False

            ' Index of the caret's current line in the main editor, kept for DoneSave.
            Me.thelinenumber = ScreenplayToNovel.RichTextBox1.GetLineFromCharIndex( _
                               ScreenplayToNovel.RichTextBox1.GetFirstCharIndexOfCurrentLine)

            Me.DoneSave.Visible = False
            Me.DoNotchangeButton.Enabled = False
            Me.DoneSave.Enabled = False
            Me.ChangeButton.Enabled = False
            Me.ChangeButton.Visible = False
            Me.ChangeButton2.Enabled = False
            Me.ChangeButton2.Visible = False
            Me.DoNotchangeButton.Visible = False
            Me.RichTextBox1.Clear()
            ' clean rich text box

            Me.RichTextBox1.Rtf = ScreenplayToNovel.RichTextBox1.SelectedRtf

            Dim mystring As String = ""

            ' Joining with spaces removes the line breaks, e.g. the lines "A man" and "walks in."
            ' become "A man walks in.", so the box then holds a single line.
            For i As Integer = 0 To Me.RichTextBox1.Lines.Count - 1
                mystring = mystring + RichTextBox1.Lines(i).Trim + " "
            Next

            mystring = mystring.Trim
            ' Setting Text replaces the copied RTF with the plain joined string.
            Me.RichTextBox1.Text = mystring

            Dim thelines() As String
            ' From here on the scan matches processdescription started at 0, 0; a pause leaves
            ' intThePlace and intnextplace for the buttons.
            For i As Integer = 0 To Me.RichTextBox1.Lines.Count - 1

                thelines = Split(Me.RichTextBox1.Lines(i).Trim, " ")

                For j As Integer = 0 To thelines.Count - 1

                    If j = thelines.Count - 1 Then

                        ' do data query on last word then
                        If dodataquery(thelines(j), i) And i = Me.RichTextBox1.Lines.Count - 1 Then

                            Me.intThePlace = i    'line number
                            Me.intnextplace = j   ' position in line
                            Me.DoNotchangeButton.Enabled = True
                            Me.DoNotchangeButton.Visible = True
                            Me.ChangeButton.Enabled = True
                            Me.ChangeButton.Visible = True

                            highlighttext(thelines(j), i, "gold")

                            endofline = True
                            Exit Sub

                        ElseIf i = Me.RichTextBox1.Lines.Count - 1 Then
                            Me.DoneSave.Visible = False
                            Me.DoNotchangeButton.Enabled = False
                            Me.DoneSave.Enabled = False
                            Me.ChangeButton.Enabled = False
                            Me.ChangeButton.Visible = False
                            Me.ChangeButton2.Enabled = False
                            Me.ChangeButton2.Visible = False
                            Me.DoNotchangeButton.Visible = False

                            lineposition = 0
                            ' ask question here
                            mydescriptionquestion.ShowDialog()
                            ' this ask if we want to change the last text
                            Exit Sub
                        End If
                        Me.addnewline = True
                        ' Do Data Query here
                        If dodataquery(thelines(j), i) Then
                            'process Done
                            Me.intThePlace = i    'line number
                            Me.intnextplace = j   ' position in line
                            Me.DoNotchangeButton.Enabled = True
                            Me.DoNotchangeButton.Visible = True
                            Me.ChangeButton.Enabled = True
                            Me.ChangeButton.Visible = True

                            highlighttext(thelines(j), i, "gold")
                            addnewline = False
                            Exit Sub
                        Else

                            Me.DoneSave.Visible = False
                            Me.DoNotchangeButton.Enabled = False
                            Me.DoneSave.Enabled = False
                            Me.ChangeButton.Enabled = False
                            Me.ChangeButton.Visible = False
                            Me.ChangeButton2.Enabled = False
                            Me.ChangeButton2.Visible = False
                            Me.DoNotchangeButton.Visible = False

                            If Me.isblue = False Then
                                lineposition = lineposition + thelines(j).Length + 1
                            End If
                            isblue = False
                            addnewline = False

                            mystring = mystring + ControlChars.NewLine
                            processdescription(i + 1, 0)
                        End If ' dodataquery(thelines(j), i)
                        Exit Sub

                    Else

                        If dodataquery(thelines(j), i) Then
                            ' process Done
                            Me.intThePlace = i    'line number
                            Me.intnextplace = j   ' position in line
                            Me.DoNotchangeButton.Enabled = True
                            Me.DoNotchangeButton.Visible = True
                            Me.ChangeButton.Enabled = True
                            Me.ChangeButton.Visible = True

                            highlighttext(thelines(j), i, "gold")
                            Exit Sub

                        Else

                            Me.DoneSave.Visible = False
                            Me.DoNotchangeButton.Enabled = False
                            Me.DoneSave.Enabled = False
                            Me.ChangeButton.Enabled = False
                            Me.ChangeButton.Visible = False
                            Me.ChangeButton2.Enabled = False
                            Me.ChangeButton2.Visible = False
                            Me.DoNotchangeButton.Visible = False

                            If Me.isblue = False Then
                                lineposition = lineposition + thelines(j).Length + 1
                            End If
                            isblue = False
                        End If
                    End If
                Next

            Next i

        Catch ex As Exception
            MsgBox("Error code 5-006: Error in loading function.")
        End Try

    End Sub

    ''' <summary>
    ''' Appends the first suggestion. If the paused word was the last one it opens
    ''' mydescriptionquestion; otherwise it resumes the scan at the next word. addline clears all
    ''' three suggestions, so the next pause starts without a stale second choice.
    ''' </summary>
    Private Sub ChangeButton_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles ChangeButton.Click

        Try
            addline("", "present") 'this always does presenttext
            If endofline Then
                mydescriptionquestion.ShowDialog()
                endofline = False
                Exit Sub
            End If

            processdescription(intThePlace, intnextplace + 1)

        Catch ex As Exception
            MsgBox("Error code 5-007: Error in change button subroutine.")
        End Try

    End Sub

    ''' <summary>
    ''' Appends the word as originally written (mypasttext, punctuation included) and adds a line
    ''' break when addnewline is set, then ends or resumes in the same way as ChangeButton.
    ''' </summary>
    Private Sub DoNotchangeButton_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles DoNotchangeButton.Click

        Try
            addline("", "past")
            If addnewline Then
                thetext = thetext + ControlChars.NewLine
            End If

            If endofline Then
                mydescriptionquestion.ShowDialog()
                endofline = False
                Exit Sub
            End If

            processdescription(intThePlace, intnextplace + 1)

        Catch ex As Exception
            MsgBox("Error code 5-008: Error in do not change subroutine.")
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as Do Not Change, but with the second suggestion.
    ''' </summary>
    Private Sub ChangeButton2_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles ChangeButton2.Click

        Try
            addline("", "present2") 'this always does presenttext2
            If addnewline Then
                thetext = thetext + ControlChars.NewLine
            End If
            If endofline Then
                mydescriptionquestion.ShowDialog()
                endofline = False
                Exit Sub
            End If


            processdescription(intThePlace, intnextplace + 1)

        Catch ex As Exception
            MsgBox("Error code 5-009: Error in change button subroutine.")
        End Try

    End Sub

    ''' <summary>
    ''' Sends the box text to ScreenplayToNovel.AddLineToDataSet together with the line number saved
    ''' at Load and the editor's current selection. It then marks that selection LightBlue in the
    ''' editor, resets the position state and closes the form.
    ''' </summary>
    Private Sub DoneSave_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles DoneSave.Click

        Try

            ScreenplayToNovel.AddLineToDataSet(ScreenplayToNovel.intLineCount, _
                                               "Desc", RichTextBox1.Text, _
                                               "Description", _
                                                 thelinenumber, _
                                                 ScreenplayToNovel.RichTextBox1.SelectedText)

            ScreenplayToNovel.highlighttext(ScreenplayToNovel.RichTextBox1.SelectedText, _
                                            ScreenplayToNovel.RichTextBox1.GetLineFromCharIndex( _
                                            ScreenplayToNovel.RichTextBox1.SelectionStart), _
                                            "Lightblue")

            RichTextBox1.Clear()
            thetext = ""
            lineposition = 0
            thelinenumber = 0
            intnextplace = 0
            intThePlace = 0

            Me.Close()

        Catch ex As Exception
            MsgBox("Error code 5-010: Error in done / save subroutine.")
        End Try

    End Sub

    ''' <summary>
    ''' Upper-cases the selected text in place; Load hides and disables this button.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.RichTextBox1.SelectedText = Me.RichTextBox1.SelectedText.ToUpper

    End Sub

    ''' <summary>
    ''' A Font built from a prototype and a style keeps the family and size but carries only that
    ''' one style, so underlining removes any bold on the selection.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.RichTextBox1.SelectionFont = New Font(Me.RichTextBox1.Font, FontStyle.Underline)

    End Sub

    ''' <summary>
    ''' Regular removes both bold and underline from the selection.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.RichTextBox1.SelectionFont = New Font(Me.RichTextBox1.Font, FontStyle.Regular)

    End Sub

    ''' <summary>
    ''' Lower-cases the selected text in place; Load hides and disables this button.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click


        Me.RichTextBox1.SelectedText = Me.RichTextBox1.SelectedText.ToLower

    End Sub

    ''' <summary>
    ''' Bold alone replaces any underline on the selection, for the same reason as the underline
    ''' handler.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.RichTextBox1.SelectionFont = New Font(Me.RichTextBox1.Font, FontStyle.Bold)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.RichTextBox1.SelectionFont = New Font(Me.RichTextBox1.Font, FontStyle.Regular)

    End Sub

End Class
