''' <summary>
''' Tags the dialogue selected in the main editor as spoken by the character clicked in the
''' character list. Both come in editable: the character, and the dialogue without its quotes.
''' </summary>
Public Class Dialogue
    Dim parser As New ParsingClass
    Dim thelinenumber As Integer = 0
    Private Sub Dialogue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            thelinenumber = ScreenplayToNovel.RichTextBox1.GetLineFromCharIndex(ScreenplayToNovel.RichTextBox1.GetFirstCharIndexOfCurrentLine())
            CharacterBox.Text = ScreenplayToNovel.getcharacter()
            RichTextBox1.Text = parser.replacequote(ScreenplayToNovel.RichTextBox1.SelectedText)
        Catch ex As Exception
            MsgBox("Error code 2-001: Error in loading form window.")
        End Try
    End Sub
    ''' <summary>
    ''' Stores a "Character" row whose Original is the editor's selection, which is then marked
    ''' Orange, the colour Redo gives dialogue.
    ''' </summary>
    Private Sub AddDialogue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDialogue.Click
        Try
            ScreenplayToNovel.AddLineToDataSet(ScreenplayToNovel.intLineCount, "Character", RichTextBox1.Text, CharacterBox.Text, thelinenumber, ScreenplayToNovel.RichTextBox1.SelectedText)
            ScreenplayToNovel.highlighttext(ScreenplayToNovel.RichTextBox1.SelectedText, thelinenumber, "Orange")
            Me.Close()
        Catch ex As Exception
            MsgBox("Error code 2-002: Error in adding dialogue.")
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
