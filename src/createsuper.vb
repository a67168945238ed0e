''' <summary>
''' Inserts a super (a title shown on screen) on the main editor's current line.
''' </summary>
Public Class createsuper
    Dim thelinenumber As Integer = 0
    Private Sub createsuper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            thelinenumber = ScreenplayToNovel.RichTextBox1.GetLineFromCharIndex(ScreenplayToNovel.RichTextBox1.GetFirstCharIndexOfCurrentLine())
        Catch ex As Exception
            MsgBox("Error code 4-001: Error in loading form window.")
        End Try
    End Sub
    ''' <summary>
    ''' Stores a "SUPER" row with the upper-cased text, pastes it at the caret as Redo pastes it
    ''' back (a line break before, two after) and marks it yellow.
    ''' </summary>
    Private Sub IncludeSuper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeSuper.Click
        Try
            Dim strsuper As String = UCase(RichTextBox1.Text)
            ScreenplayToNovel.AddLineToDataSet(ScreenplayToNovel.intLineCount, "SUPER", strsuper, "Description", thelinenumber, strsuper)
            Clipboard.SetText(vbCrLf & strsuper & vbCrLf & vbCrLf)
            ScreenplayToNovel.RichTextBox1.Paste()
            ScreenplayToNovel.highlighttext(strsuper, thelinenumber, "yellow")
            RichTextBox1.Clear()
            Me.Close()
        Catch ex As Exception
            MsgBox("Error code 4-002: Error in creating super.")
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
