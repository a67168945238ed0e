' Builds a plain-text character report for the current project in RichTextBox1 when Button1 is
' clicked. A first pass over the project's saved screenplay rows tallies headers by kind,
' description words and dialogue words, and collects distinct character names. A second phase
' recounts words per character, writes one row per character into tblSAVE_REPORT_TEMP, then reads
' that table back sorted by count to print a ranking. The connection string and project id come
' from ScreenplayToNovel and must be set before the button is used.
Imports System.Data.OleDb

Public Class CharacterReport

    ''' <summary>
    ''' Empties the report box as the form closes; Button1_Click also clears it before writing, so
    ''' each report starts from an empty box either way.
    ''' </summary>
    Private Sub CharacterReport_formclosing(sender As Object, e As System.EventArgs) Handles Me.FormClosing
        RichTextBox1.Clear()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Created outside the Try so the Catch can close it; a failure before Open reaches the
        ' Catch with the connection still closed, and closing it again there raises no error.
        Dim mydbconn As New OleDbConnection(ScreenplayToNovel.connString)
        Try
            RichTextBox1.Clear()
            RichTextBox1.AppendText("*Character Report:" & vbCrLf)
            RichTextBox1.AppendText("*******************" & vbCrLf & vbCrLf)
            ' This figure comes from the main form's CharacterList control, not the database, so
            ' it can differ from the "used" count printed later.
            RichTextBox1.AppendText("Number of Characters: " & ScreenplayToNovel.CharacterList.Items.Count & vbCrLf & vbCrLf)
            Dim numberofdescriptionwords, onlyexterior, onlyinterior, numberofwords, otherheaders, wordtotal As Integer
            Dim characterlist As String
            mydbconn.Open()
            Dim mycomhead As New OleDbCommand("SELECT * FROM tblSAVE_SCREENPLAY_TO_NOVEL WHERE ScreenplayToNovelID = ? ORDER BY THELINENUMBER ASC;", mydbconn)
            mycomhead.Parameters.AddWithValue("?", ScreenplayToNovel.projectid)
            Dim mydahead As New OleDbDataAdapter

            mydahead.SelectCommand = mycomhead
            Dim mydshead As New DataSet("DaterSet")
            mydahead.Fill(mydshead, "Screen")

            Dim mydthead As DataTable = mydshead.Tables("Screen")
            onlyinterior = 0
            onlyexterior = 0
            numberofdescriptionwords = 0
            wordtotal = 0
            numberofwords = 0
            otherheaders = 0
            ' Index 0 holds an empty sentinel, so real names sit at 1..UBound and UBound equals
            ' the number of distinct names: after rows BOB, ANN, BOB the array is {"", "BOB",
            ' "ANN"} with UBound 2.
            Dim characters(0) As String
            characters(0) = ""
            Dim wordcounts(0) As Integer
            wordcounts(0) = 0
            For Each row As DataRow In mydthead.Rows
                Select Case row("thetype")
                    Case "HEADER"
                        ' EXT. must lead the text but INT. may appear anywhere, so "EXT./INT.
                        ' YARD" counts as exterior and "INT./EXT. YARD" as interior.
                        If Mid(row("thetext"), 1, 4) = "EXT." Then
                            onlyexterior = onlyexterior + 1
                        Else
                            If row("thetext").Contains("INT.") Then
                                onlyinterior = onlyinterior + 1
                            Else
                                otherheaders = otherheaders + 1
                            End If
                        End If
                    Case "Desc"
                        Dim words() As String
                        ' Splitting on a single space counts empty tokens too: "a  b" (two spaces)
                        ' gives three elements, so it adds three words.
                        words = Split(row("thetext"), " ")
                        For i = 0 To UBound(words)
                            numberofdescriptionwords = numberofdescriptionwords + 1
                        Next
                    Case "Character"
                        Dim dialoguewords() As String
                        dialoguewords = Split(row("thetext"), " ")
                        Dim duplicate As Boolean = False

                        For Each listedname As String In characters
                            ' Exact match on the untrimmed value, so "BOB" and "BOB " become
                            ' separate entries, and an empty name matches the sentinel and is
                            ' never added.
                            If row("thecharacter") = listedname Then
                                duplicate = True
                                Exit For
                            End If
                        Next

                        If duplicate = False Then
                            ReDim Preserve characters(UBound(characters) + 1)
                            characters(UBound(characters)) = row("thecharacter")
                        End If
                        For i = 0 To UBound(dialoguewords)
                            numberofwords = numberofwords + 1
                        Next
                End Select
            Next
            ' UBound 0 means only the sentinel is present, so the count line is left out.
            If UBound(characters) > 0 Then
                RichTextBox1.AppendText("Number of characters used: " & UBound(characters).ToString & vbCrLf & vbCrLf)
            End If
            RichTextBox1.AppendText("Cast of charaters used: " & vbCrLf)
            characterlist = ""
            ' Index 0 is skipped; the last name ends with a period and the others with ", ". With
            ' no names, A=0 is also UBound, so the line is just ".". Stored "##" is shown as an
            ' apostrophe.
            For A As Integer = 0 To UBound(characters)
                If A = UBound(characters) Then
                    characterlist = characterlist & characters(A).Trim.Replace("##", "'") & "."
                Else
                    If A > 0 Then
                        characterlist = characterlist & characters(A).Trim.Replace("##", "'") & ", "
                    End If
                End If
            Next
            RichTextBox1.AppendText(characterlist & vbCrLf & vbCrLf)
            mydshead.Dispose()
            mydthead.Dispose()
            mydahead.Dispose()

            RichTextBox1.AppendText(vbCrLf & "Number of words in dialogue: " & numberofwords & vbCrLf & vbCrLf)

            ' This clears rows for every ScreenplayToNovelID, so rows that a failed report left
            ' behind are not ranked again below.
            Dim mycom4 As New OleDbCommand("DELETE * FROM tblSAVE_REPORT_TEMP;", mydbconn)
            mycom4.ExecuteNonQuery()
            mycom4.Dispose()

            ' Second phase: one word count per distinct stored name, ranked through the temp
            ' table.
            Dim mycom1 As New OleDbCommand("SELECT DISTINCT(TheCharacter) FROM tblSAVE_SCREENPLAY_TO_NOVEL WHERE ScreenplayToNovelID = ? AND THETYPE = 'Character';", mydbconn)
            mycom1.Parameters.AddWithValue("?", ScreenplayToNovel.projectid)
            Dim mydas1 As New OleDbDataAdapter

            mydas1.SelectCommand = mycom1
            Dim mydshead1 As New DataSet("SELECT_DISTINCT")
            mydas1.Fill(mydshead1, "SELECT_DISTINCT")
            Dim mydthead1 As DataTable = mydshead1.Tables("SELECT_DISTINCT")
            Dim sum1 As Integer = 0

            For Each row1 As DataRow In mydthead1.Rows
                ' This query has no type filter, so every row tagged with the character is
                ' counted, not only 'Character' rows; totals can exceed the dialogue figure above.
                Dim mycom3 As New OleDbCommand("SELECT * FROM (tblSAVE_SCREENPLAY_TO_NOVEL) WHERE ScreenplayToNovelID=? And TheCharacter=?;", mydbconn)
                mycom3.Parameters.AddWithValue("?", ScreenplayToNovel.projectid)
                mycom3.Parameters.AddWithValue("?", row1("TheCharacter").trim)
                Dim mydas3 As New OleDbDataAdapter

                mydas3.SelectCommand = mycom3
                Dim mydshead3 As New DataSet("Screen2")
                mydas3.Fill(mydshead3, "Screen2")

                Dim mydthead3 As DataTable = mydshead3.Tables("Screen2")
                For Each linerow As DataRow In mydthead3.Rows
                    Dim words() As String
                    words = Split(linerow("TheText"), " ")
                    For i = 0 To UBound(words)
                        sum1 = sum1 + 1
                    Next
                Next
                ' The name is inserted as stored, untrimmed, though the lookup above used the
                ' trimmed name.
                Dim mycom2 As New OleDbCommand("INSERT INTO tblSAVE_REPORT_TEMP (TheCharacter,TheCount,ScreenplayToNovelID) VALUES (?,?,?);", mydbconn)
                mycom2.Parameters.AddWithValue("?", row1("TheCharacter"))
                mycom2.Parameters.AddWithValue("?", sum1)
                mycom2.Parameters.AddWithValue("?", ScreenplayToNovel.projectid)
                mycom2.ExecuteNonQuery()
                ' Resetting here keeps each character's count separate; without it counts would
                ' accumulate from one character to the next.
                sum1 = 0

                mycom3.Dispose()
                mydshead3.Dispose()
                mydthead3.Dispose()
                mydas3.Dispose()
            Next

            ' Sorting by TheCount descending on the database side turns the temp rows into a
            ' ranking, highest word count first.
            Dim mycom As New OleDbCommand("SELECT * FROM tblSAVE_REPORT_TEMP WHERE ScreenplayToNovelID = ? ORDER BY TheCount DESC;", mydbconn)
            mycom.Parameters.AddWithValue("?", ScreenplayToNovel.projectid)
            Dim mydas As New OleDbDataAdapter

            mydas.SelectCommand = mycom
            Dim mydshead2 As New DataSet("DATERS")
            mydas.Fill(mydshead2, "DATERS")

            Dim mydthead2 As DataTable = mydshead2.Tables("DATERS")

            For Each getrec As DataRow In mydthead2.Rows
                RichTextBox1.AppendText(getrec("TheCharacter").replace("##", "'") & ": " & getrec("TheCount") & " words." & vbCrLf)
            Next

            RichTextBox1.AppendText(vbCrLf)
            RichTextBox1.AppendText("End of report.")
            mydas1.Dispose()
            mydshead1.Dispose()
            mydthead1.Dispose()
            mydbconn.Close()
        Catch ex As Exception
            mydbconn.Close()
            MsgBox("Error code 6-001: Error creating character report.")
        End Try
    End Sub
End Class
