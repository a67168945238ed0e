Public Class mydescriptionquestion

    Private Sub MakeChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeChanges.Click
        Try
            Description.RichTextBox1.Clear()
            Description.highlightrichtextbox()
            Description.DoneSave.Enabled = True
            Description.DoneSave.Visible = True
            Description.Button1.Enabled = True
            Description.Button1.Visible = True
            Description.Button4.Enabled = True
            Description.Button4.Visible = True
        Catch ex As Exception
            MsgBox("Error code 12-001: Error in changing text.")
        End Try
        ' Closes even when the error message was shown.
        Me.Close()
    End Sub

    Private Sub AddDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDescription.Click
        ' The dataset row and the highlight both read the current selection in
        ' ScreenplayToNovel.RichTextBox1, so it must not change between these two calls.
        Try
            'add description to dataset
            ScreenplayToNovel.AddLineToDataSet(ScreenplayToNovel.intLineCount, "Desc", Description.thetext, "Description", Description.thelinenumber, ScreenplayToNovel.RichTextBox1.SelectedText)
            'Highlight description to match other lines of new dataset row
            ScreenplayToNovel.highlighttext(ScreenplayToNovel.RichTextBox1.SelectedText, ScreenplayToNovel.RichTextBox1.GetLineFromCharIndex(ScreenplayToNovel.RichTextBox1.SelectionStart), "Lightblue")
            'reset description text so it is empty
            Description.RichTextBox1.Clear()
            ' Reset only after the row is added, because AddLineToDataSet reads thetext and
            ' thelinenumber.
            Description.thetext = ""
            Description.lineposition = 0
            Description.thelinenumber = 0
            Description.intnextplace = 0
            Description.intThePlace = 0
            'close description form
            ' Under Mono, Close is ignored while this dialog is open; the DialogResult ends
            ' Description's modal loop.
            Description.DialogResult = DialogResult.OK
            Description.Close()
        Catch ex As Exception
            MsgBox("Error code 12-002: Error in adding text.")
        End Try
        ' Closes even when adding failed; the Description form then stays open with its text kept.
        Me.Close()
    End Sub

    Private Sub mydescriptionquestion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
