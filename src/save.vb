''' <summary>
''' Asks to save before the draft is made. Save saves, and Not now goes on without saving: either
''' leaves saved = True, and the command that asked goes on. A cancelled save leaves it False.
''' </summary>
Public Class save

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        My.Forms.ScreenplayToNovel.SaveToolStripMenuItem_onclick(sender, e)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        My.Forms.ScreenplayToNovel.saved = True
        Me.Close()
    End Sub
End Class
