''' <summary>
''' Asks to save before the draft is made. Save saves; Not now only closes, and the writer asks
''' for the draft again.
''' </summary>
Public Class save

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        My.Forms.ScreenplayToNovel.SaveToolStripMenuItem_onclick(sender, e)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
