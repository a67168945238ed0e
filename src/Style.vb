''' <summary>
''' Chooses where the novel draft puts the attribution: Styles index 0 before the dialogue,
''' otherwise after it. Novel.loader reads the choice and Novel's FormClosed clears it.
''' </summary>
Public Class Style
    Private Sub go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles go.Click
        Me.Close()
        Novel.ShowDialog()
    End Sub
End Class
