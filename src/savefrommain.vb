Public Class savefrommain

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A completed save sets saved; a cancelled one leaves it False. Not now sets it without saving.
        My.Forms.ScreenplayToNovel.SaveToolStripMenuItem_onclick(sender, e)
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        My.Forms.ScreenplayToNovel.saved = True
        Me.Close()
    End Sub
End Class
