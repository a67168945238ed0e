''' <summary>
''' Asks to save before the draft is made, with savefrommain's buttons: Save saves, and Not now goes
''' on without saving. Either leaves saved = True, and the command that asked goes on. A cancelled
''' save leaves it False.
''' </summary>
Public Class save
    Inherits savefrommain

    Public Sub New()
        MyBase.New()
        Label1.Text = "Would you like to save before making the draft?"
        Text = "Screenplay To Novel - Save"
        ' The inherited ClientSize is already scaled to the screen's font, so it widens in proportion,
        ' from savefrommain's 284 to this prompt's 304.
        ClientSize = New Size(ClientSize.Width * 304 \ 284, ClientSize.Height)
    End Sub
End Class
