''' <summary>
''' The project report: the scene headers, interior and exterior, and the numbers of
''' descriptions, dialogue lines, supers and transitions of the saved project, then the scene
''' headers in line order.
''' </summary>
Public Class report
    Dim parser As New ParsingClass

    Private Sub report_formclosing(sender As Object, e As System.EventArgs) Handles Me.FormClosing
        RichTextBox1.Clear()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' The connection is made outside the Try so the Catch can close it when opening, the query
        ' or the fill fails.
        Dim mydbconn As New OleDb.OleDbConnection(ScreenplayToNovel.connString)
        Try
            RichTextBox1.Clear()
            RichTextBox1.AppendText("*Report:" & vbCrLf)
            RichTextBox1.AppendText("*******************" & vbCrLf & vbCrLf)
            ' Integer locals start at 0, so a type with no rows is reported as 0.
            Dim numberofheaders, onlyinterior, onlyexterior, numberofdescriptions, numberofdialogue, numberofsupers, numberoftransitions As Integer
            Dim headerlist As String = ""
            mydbconn.Open()
            ' Only the open project's rows are read, and the "?" takes projectid by position.
            ' Ordering by TheLineNumber, then TheLineCount, puts headerlist in document order,
            ' with rows of one line in the order they were counted.
            Dim mycomhead As New OleDb.OleDbCommand("SELECT * FROM tblSAVE_SCREENPLAY_TO_NOVEL WHERE ScreenplayToNovelID = ? ORDER BY TheLineNumber, TheLineCount ASC;", mydbconn)
            mycomhead.Parameters.AddWithValue("?", ScreenplayToNovel.projectid)
            Dim mydahead As New OleDb.OleDbDataAdapter
            mydahead.SelectCommand = mycomhead
            Dim mydshome As New DataSet("DaterSet")
            mydahead.Fill(mydshome, "Screen")
            For Each row As DataRow In mydshome.Tables("Screen").Rows
                ' Rows whose type is none of these five are read but counted nowhere.
                Select Case row("thetype")
                    Case "HEADER"
                        numberofheaders = numberofheaders + 1
                        ' The INT and EXT checks are separate, so a header can add to both counts
                        ' or to neither, and the two need not add up to the number of headers.
                        If parser.checkINT(row("thetext")) Then
                            onlyinterior = onlyinterior + 1
                        End If
                        If parser.checkEXT(row("thetext")) Then
                            onlyexterior = onlyexterior + 1
                        End If
                        ' Stored text holds "##" where the report shows an apostrophe, and each
                        ' header ends its own line.
                        headerlist = headerlist & row("thetext").replace("##", "'") & vbCrLf
                    Case "Desc"
                        numberofdescriptions = numberofdescriptions + 1
                    Case "Character"
                        numberofdialogue = numberofdialogue + 1
                    Case "SUPER"
                        numberofsupers = numberofsupers + 1
                    Case "OUT"
                        numberoftransitions = numberoftransitions + 1
                End Select
            Next
            RichTextBox1.AppendText("Number of scene headers: " & numberofheaders & vbCrLf)
            RichTextBox1.AppendText("Interior (INT.): " & onlyinterior & vbCrLf)
            RichTextBox1.AppendText("Exterior (EXT.): " & onlyexterior & vbCrLf & vbCrLf)
            RichTextBox1.AppendText("Number of descriptions: " & numberofdescriptions & vbCrLf)
            RichTextBox1.AppendText("Number of dialogue lines: " & numberofdialogue & vbCrLf)
            RichTextBox1.AppendText("Number of supers: " & numberofsupers & vbCrLf)
            RichTextBox1.AppendText("Number of transitions: " & numberoftransitions & vbCrLf & vbCrLf)
            RichTextBox1.AppendText("Scene headers:" & vbCrLf & headerlist & vbCrLf)
            RichTextBox1.AppendText("End of report.")
            mycomhead.Dispose()
            mydahead.Dispose()
            mydshome.Dispose()
            mydbconn.Close()
        Catch ex As Exception
            ' On failure only the connection is closed here, so the database is not left open.
            mydbconn.Close()
            MsgBox("Error code 7-001: Error creating report.")
        End Try
    End Sub
End Class
