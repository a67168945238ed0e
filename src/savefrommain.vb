Public Class savefrommain

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' saved is set only after the save call returns; Not now sets it without saving.
        My.Forms.ScreenplayToNovel.SaveToolStripMenuItem_onclick(sender, e)
        My.Forms.ScreenplayToNovel.saved = True
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        My.Forms.ScreenplayToNovel.saved = True
        Me.Close()
    End Sub
End Class
