''' <summary>
''' Inserts a transition out (CUT TO:, FADE OUT. ...) on the main editor's current line.
''' </summary>
Public Class transition_out
    Dim thelinenumber As Integer = 0
    Private Sub transition_out_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            thelinenumber = ScreenplayToNovel.RichTextBox1.GetLineFromCharIndex(ScreenplayToNovel.RichTextBox1.GetFirstCharIndexOfCurrentLine())
        Catch ex As Exception
            MsgBox("Error code 11-001: Error in loading form window.")
        End Try
    End Sub
    ''' <summary>
    ''' Stores an "OUT" row with the upper-cased text, pastes it at the caret as Redo pastes it
    ''' back (a line break before, two after) and marks it green.
    ''' </summary>
    Private Sub IncludeTransition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeTransition.Click
        Try
            Dim strtransition As String = UCase(RichTextBox1.Text)
            ScreenplayToNovel.AddLineToDataSet(ScreenplayToNovel.intLineCount, "OUT", strtransition, "Description", thelinenumber, strtransition)
            Clipboard.SetText(vbCrLf & strtransition & vbCrLf & vbCrLf)
            ScreenplayToNovel.RichTextBox1.Paste()
            ScreenplayToNovel.highlighttext(strtransition, thelinenumber, "green")
            RichTextBox1.Clear()
            Me.Close()
        Catch ex As Exception
            MsgBox("Error code 11-002: Error in creating transition out.")
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
