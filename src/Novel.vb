''' <summary>
''' Builds either prose or a screenplay-style text in the ScreenplayT box from one project's saved
''' lines, read in line order from the tblSAVE_SCREENPLAY_TO_NOVEL table. loader walks the rows and
''' uses ScreenplayOrNovel.bchoice to choose the layout. In prose mode, CheckName and AssembleName
''' decide whether and how a speaker is named. In screenplay mode, assemblelines and indentspaces
''' wrap and indent the text in fixed columns. The list of speakers, strRepeatedname, is shared
''' across these calls; loader clears it at each non-dialogue row, and closing the form clears it
''' too.
''' </summary>
Public Class Novel
    Dim therange As Integer = 0
    Dim numberoftriallines As Integer = 0
    Dim runtrial As Boolean = False
    ''' <summary>
    ''' Holds the names of speakers heard since the last non-dialogue row. CheckName fills it, and
    ''' its first slot stays as a placeholder that every scan includes.
    ''' </summary>
    Dim strRepeatedname(0) As String
    Public Sub loader()

        Dim myConnection As OleDb.OleDbConnection   'Connection object
        Dim myDataSet As DataSet                    'Dataset object 
        Dim MyDataTab As DataTable                  'DataTable object
        Dim myCommand As OleDb.OleDbCommand         'Command object
        Dim MyDataRow As DataRow             'DataRow
        Dim MyDataAdapter As OleDb.OleDbDataAdapter  'DataAdapter
        Dim bfirsttime As Boolean = True
        Dim strtemp, strline As String
        Try
            ScreenplayT.Clear()
            myConnection = New OleDb.OleDbConnection(ScreenplayToNovel.connString)
            ' Rows come back ordered by line number and then by line count, and the text is
            ' appended in that order, so this ORDER BY fixes the order of the output.
            myCommand = New OleDb.OleDbCommand("SELECT * FROM tblSAVE_SCREENPLAY_TO_NOVEL WHERE ScreenplayToNovelID = ? ORDER BY TheLineNumber, " & _
            "thelinecount ASC;", myConnection)   'SQL statement
            ' OleDb binds "?" placeholders by position, not by name, so this must stay the only
            ' parameter, in this order. A Nothing project id is sent as an empty string.
            myCommand.Parameters.AddWithValue("ScreenplayToNovelID", If(ScreenplayToNovel.projectid, ""))
            MyDataAdapter = New OleDb.OleDbDataAdapter        'Create the MyDataAdapter
            MyDataAdapter.SelectCommand = myCommand
            myDataSet = New DataSet("DaterSet")             'Create the myDataSet

            MyDataAdapter.Fill(myDataSet, "Screen")  'Extract the dataset from myDataAdapter
            MyDataTab = myDataSet.Tables("Screen")  'Copy the Screen table to MyDataTab 
            For Each MyDataRow In MyDataTab.Rows       'Loop through each row
                ' When bchoice is False the rows become prose; otherwise the later branch lays
                ' them out as a screenplay.
                If Not (ScreenplayOrNovel.bchoice) Then
                    Select Case MyDataRow("theType")
                        Case "Character"
                            ScreenplayT.AppendText(vbTab)
                            ' Style 0 quotes the text and, for a new speaker, puts "Name said," in
                            ' front. Any other style puts the attribution after the quote and
                            ' adjusts the final mark.
                            If Style.Styles.SelectedIndex = 0 Then
                                If CheckName(MyDataRow("TheCharacter")) Then
                                    ' Stored text holds "##" where an apostrophe belongs, so every
                                    ' read swaps it back.
                                    ScreenplayT.AppendText("""" & MyDataRow("TheText").replace("##", "'") & """" & vbNewLine)
                                Else
                                    ScreenplayT.AppendText(AssembleName(MyDataRow("TheCharacter").replace("##", "'")) & " said,""")
                                    ScreenplayT.AppendText(MyDataRow("TheText").replace("##", "'") & """" & vbNewLine)
                                End If
                            Else
                                strtemp = MyDataRow("TheText").replace("##", "'")
                                ' This takes the last character, or "" for empty text.
                                strline = Strings.Right(strtemp, 1)
                                ' Only a final "." takes this branch, where it becomes the comma
                                ' before the attribution, or stays when the speaker repeats.
                                If strline = "." And Not strline = "!" And Not strline = "?" Then
                                    ' For "Hello." from a new speaker this gives "Hello,", and the
                                    ' line reads "Hello," John Smith said. A repeat speaker has it
                                    ' turned back into "Hello." with no attribution.
                                    strtemp = Mid(strtemp, 1, strtemp.Length - 1)
                                    strtemp = strtemp & ","
                                    If CheckName(MyDataRow("TheCharacter")) Then
                                        strtemp = Mid(strtemp, 1, strtemp.Length - 1)
                                        strtemp = strtemp & "."""
                                        ScreenplayT.AppendText("""" & strtemp & vbNewLine)
                                    Else
                                        ScreenplayT.AppendText("""" & strtemp & """ " & AssembleName(MyDataRow("TheCharacter").replace("##", "'")) & " said." & vbNewLine)
                                    End If
                                Else
                                    ' A final "!" or "?" stays before the attribution. Any other
                                    ' final mark becomes the comma, and a final letter or digit is
                                    ' kept before it. A repeat speaker's text stays as it is.
                                    If CheckName(MyDataRow("TheCharacter")) Then
                                        ScreenplayT.AppendText("""" & strtemp & """" & vbNewLine)
                                    Else
                                        ' For example, "Stop;" and "Stop" both become "Stop,",
                                        ' while "Stop!" stays as it is before the attribution.
                                        If Not (strline = "!" Or strline = "?") Then
                                            If Char.IsPunctuation(strline) Then strtemp = Mid(strtemp, 1, strtemp.Length - 1)
                                            strtemp = strtemp & ","
                                        End If
                                        ScreenplayT.AppendText("""" & strtemp & """ " & AssembleName(MyDataRow("TheCharacter").replace("##", "'")) & " said." & vbNewLine)
                                    End If
                                End If
                            End If

                        Case Else
                            ' Any non-dialogue row ends the run of speakers, so each speaker's
                            ' next line is attributed again.
                            ReDim strRepeatedname(0)
                            ScreenplayT.AppendText(vbTab & MyDataRow("TheText").replace("##", "'").trim & vbNewLine)
                    End Select
                Else
                    ' FADE IN: is written once, before the first screenplay row.
                    If bfirsttime Then
                        ScreenplayT.AppendText("FADE IN:" & vbNewLine)
                        bfirsttime = False
                    End If
                    Select Case MyDataRow("theType")
                        Case "Character"
                            ' The character name goes 25 spaces in, in capitals. The speech below
                            ' it is wrapped at the dialogue width with a 12-space indent, and the
                            ' two trailing newlines leave a blank line after it.
                            ScreenplayT.AppendText(indentspaces("N") & UCase(MyDataRow("TheCharacter").replace("##", "'")) & vbNewLine)
                            Call assemblelines(MyDataRow("TheText").replace("##", "'") & vbNewLine & vbNewLine, False)
                        Case "HEADER"
                            ScreenplayT.AppendText(UCase(MyDataRow("TheText").replace("##", "'")) & vbNewLine & vbNewLine)
                        Case "OUT"
                            ' OUT rows are written in capitals, 44 spaces in.
                            ScreenplayT.AppendText(indentspaces("0") & UCase(MyDataRow("TheText").replace("##", "'")) & vbNewLine & vbNewLine)
                        Case Else
                            ' Any other row is description, wrapped at 50 columns with no indent.
                            Call assemblelines(MyDataRow("TheText").replace("##", "'").trim & vbNewLine, True)
                    End Select
                End If
            Next
            MyDataTab.Dispose()
            myDataSet.Dispose()
            MyDataAdapter.Dispose()
            myConnection.Close()
            ' Leaves the caret at position 1 with nothing selected.
            ScreenplayT.Select(1, 1)
            ScreenplayT.DeselectAll()


        Catch ex As Exception
            ' Any failure shows the message and keeps whatever text was already appended.
            MsgBox(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Returns True when the name is already in strRepeatedname; otherwise it adds the name and
    ''' returns False. So the first call for a name in a run returns False and later calls return
    ''' True. The match is not limited to consecutive lines: with speakers A, B, A, the third line
    ''' counts as a repeat.
    ''' </summary>
    Private Function CheckName(ByVal strName As String) As Boolean
        Dim bOn As Boolean = False
        Dim X As Integer
        For X = 0 To UBound(strRepeatedname)
            If strRepeatedname(X) = strName Then
                bOn = True
                Exit For
            End If
        Next
        If Not bOn Then
            ReDim Preserve strRepeatedname(UBound(strRepeatedname) + 1)
            strRepeatedname(UBound(strRepeatedname)) = strName
        End If
        Return bOn
    End Function
    ''' <summary>
    ''' Greedy word wrap. Words split on single spaces are added to the current line while Y, the
    ''' line length counting one trailing space per word, stays within W. A word that would pass W
    ''' flushes the line and starts the next one. The indent is not counted in Y.
    ''' </summary>
    Private Sub assemblelines(ByVal strstring As String, ByVal isDescription As Boolean)

        Try
            Dim strtemp As String = "", strArray() As String = Split(strstring, " "), Y As Integer = 0, bOnSpecial As Boolean = False, W As Integer = 0, Z As Integer
            If isDescription Then
                ' Description lines hold up to 50 characters and dialogue lines up to 24. For
                ' example, at W = 50 four 10-letter words give Y = 44; a fifth would make 54, so
                ' it starts a new line.
                W = 50
            Else
                W = 24
            End If
            For Z = 0 To UBound(strArray)
                If Z = 0 And Not isDescription Then
                    strtemp = indentspaces("D")
                End If
                ' The newline that callers attach to the text is part of the last word and counts
                ' toward its length.
                If Y + strArray(Z).Length > W Then
                    ScreenplayT.AppendText(strtemp & vbCrLf)
                    Y = 0
                    If isDescription Then
                        strtemp = strArray(Z) & " "
                    Else
                        strtemp = indentspaces("D") & strArray(Z) & " "
                    End If
                    Y = strArray(Z).Length + 1
                    ' When the word that starts the new line is also the last one, the line is
                    ' written here, and bOnSpecial keeps the final write below from adding it
                    ' again.
                    If Z = UBound(strArray) Then
                        bOnSpecial = True
                        ScreenplayT.AppendText(strtemp & vbCrLf)
                        strtemp = ""
                        Y = 0
                    End If
                Else
                    strtemp = strtemp & strArray(Z) & " "
                    Y = Y + strArray(Z).Length + 1
                End If
                ' Writes the last line when the last word fitted on the current line.
                If Z = UBound(strArray) And Not bOnSpecial Then
                    ScreenplayT.AppendText(strtemp & vbCrLf)
                    strtemp = ""
                    Y = 0
                End If
            Next
        Catch ex As Exception
            MsgBox("Error code 3-003: Error in assembling dialogue.")
        End Try
    End Sub
    ''' <summary>
    ''' Returns a run of spaces: 25 for "N" (character names), 44 for "0" (OUT rows) and 12 for
    ''' anything else, which callers pass as "D" for dialogue.
    ''' </summary>
    Private Function indentspaces(ByVal strtype As String) As String
        Dim str As String = "", X As Integer = 0
        Try

            If strtype = "N" Then
                X = 25
            ElseIf strtype = "0" Then
                X = 44
            Else
                X = 12
            End If
            For Z = 1 To X
                str = str & " "
            Next
            Return str
        Catch ex As Exception
            MsgBox("Error code 3-004: Error in Space function.")
        End Try

    End Function
    ''' <summary>
    ''' Clears the style choice, the text and the speaker list so the next opening starts fresh.
    ''' </summary>
    Private Sub Novel_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed

        Style.Styles.ClearSelected()
        ScreenplayT.Clear()
        ReDim strRepeatedname(0)

    End Sub
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Try

            SaveFileDialog1.InitialDirectory = Application.StartupPath()
            ' Prose can be saved as RTF or text; a screenplay only as text.
            If Not ScreenplayOrNovel.bchoice Then
                SaveFileDialog1.DefaultExt = "rtf"
                SaveFileDialog1.FileName = "Novel"
                SaveFileDialog1.Filter = "Rich Text File (*.rtf)|*.rtf|Text File (*.txt)|*.txt"
            Else
                SaveFileDialog1.DefaultExt = "txt"
                SaveFileDialog1.FileName = "Screenplay"
                SaveFileDialog1.Filter = "Text File (*.txt)|*.txt"
            End If
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' The stream type follows the chosen extension, so a .rtf name is written as rich
                ' text and any other name as plain text.
                ScreenplayT.SaveFile(SaveFileDialog1.FileName, If(IO.Path.GetExtension(SaveFileDialog1.FileName).ToLower = ".rtf", RichTextBoxStreamType.RichText, RichTextBoxStreamType.PlainText))
            End If
        Catch ex As Exception
            MsgBox("Error code 3-005:  Error in Save function Strip menu.")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the text from the database by running loader again.
    ''' </summary>
    Private Sub MakeScreenplayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        loader()
    End Sub

    Private Sub Novel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strRepeatedname(0) = ""
        ' The text is built as soon as the form loads.
        loader()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Hide()
        ' Under Mono, a dialog that ends with Hide leaves the forms it disabled disabled.
        ScreenplayToNovel.Enabled = True
    End Sub
    ''' <summary>
    ''' Capitalizes the first letter of each space-separated word and lowers the rest, so "JOHN
    ''' smith" gives "John Smith". The space added before the first word is trimmed off.
    ''' </summary>
    Private Function AssembleName(ByVal strTheName As String) As String

        Dim strArray() As String = Split(strTheName, " "), Z As Integer, strtemp As String = "", strChar As String = "", strValue As String = ""
        For Z = 0 To UBound(strArray)
            strChar = Mid(strArray(Z), 1, 1).ToUpper
            strValue = Mid(strArray(Z), 2).ToLower
            strtemp = strtemp & " " & strChar & strValue
        Next
        strtemp = strtemp.Trim
        Return strtemp
    End Function
End Class
