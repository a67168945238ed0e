''' <summary>
''' Checks the program's outputs from a tagged scene: the novel draft for each style, the screenplay
''' draft saved from the Novel window, the tag-count report, the report picker, and the save prompts
''' shown before drafting, reporting and closing. Each test builds its scene with TaggedAndSaved. It
''' then queues answers for the modal windows it expects, through Ui.When or Note, before clicking
''' the control that opens them. Finally it asserts on captured text, written files and Ui.Messages.
''' Ui matches answers by window type in the order they were queued.
''' </summary>
Public Class OutputTests
    ''' <summary>
    ''' Tags a short scene as the dialogs store it, with the trailing space that a double-clicked
    ''' name keeps, and saves it as a project.
    ''' </summary>
    Private Shared Function TaggedAndSaved(ByVal novel As Boolean) As Global.ScreenplayToNovel.ScreenplayToNovel
        ' Ui.Start answers the first dialog with the novel or screenplay choice and points the
        ' program at a database in a new folder.
        Dim main = Ui.Start(novel)
        main.RichTextBox1.Text = "INT. KITCHEN - NIGHT" & vbLf & "Mary comes in." & vbLf & """Hi there."" ""Sit down."" John sits." & vbLf & "EXT. STREET - DAY" & vbLf & "THREE YEARS LATER" & vbLf & "CUT TO:"
        ' "MARY " keeps its trailing space, and the rows below store that exact string as
        ' Character, so every output has to turn it into Mary or MARY by itself.
        main.CharacterList.Items.AddRange({"MARY ", "JOHN"})
        main.AddLineToDataSet(1, "HEADER", "INT. KITCHEN - NIGHT", "Description", 0, "INT. KITCHEN - NIGHT")
        main.AddLineToDataSet(1, "Desc", "Mary comes in.", "Description", 1, "Mary comes in.")
        ' Text holds the speech without quotes and Original holds it with them, the same split the
        ' Dialogue window stores in TaggingTests.
        main.AddLineToDataSet(1, "Character", "Hi there.", "MARY ", 2, """Hi there.""")
        main.AddLineToDataSet(2, "Character", "Sit down.", "MARY ", 2, """Sit down.""")
        main.AddLineToDataSet(3, "Desc", "John sits.", "Description", 2, "John sits.")
        main.AddLineToDataSet(1, "HEADER", "EXT. STREET - DAY", "Description", 3, "EXT. STREET - DAY")
        main.AddLineToDataSet(1, "SUPER", "THREE YEARS LATER", "Description", 4, "THREE YEARS LATER")
        main.AddLineToDataSet(1, "OUT", "CUT TO:", "Description", 5, "CUT TO:")
        ' Saving here matters: an unsaved project makes MakeScreenplay show the save window first,
        ' and these tests queue no answer for it.
        Ui.Save(main, "scene.rtf")
        Return main
    End Function

    ''' <summary>
    ''' Make Screenplay, choosing the style when it asks, and the draft it shows.
    ''' </summary>
    Private Shared Function Draft(ByVal main As Global.ScreenplayToNovel.ScreenplayToNovel, ByVal style As Integer) As String
        ' Stays empty if no Novel window appears, which makes the callers' Contains checks fail.
        Dim text As String = ""
        ' Both answers are queued before the click, because MakeScreenplay.PerformClick does not
        ' return while the modal windows are open. Ui's timer answers them as they appear.
        Ui.When(Of Global.ScreenplayToNovel.Style)(
            Sub(f)
                ' Index 0 puts "Mary said," before the first speech; index 1 puts "Mary said."
                ' after it, as the first test shows.
                f.Styles.SelectedIndex = style
                f.go.PerformClick()
            End Sub)
        Ui.When(Of Global.ScreenplayToNovel.Novel)(
            Sub(f)
                ' Copied before closing, since the window is closed through its own menu item.
                text = f.ScreenplayT.Text
                f.CloseToolStripMenuItem.PerformClick()
            End Sub)
        main.MakeScreenplay.PerformClick()
        Return text
    End Function

    <Fact>
    Public Sub NovelDraftPutsTheAttributionWhereTheStyleSays()
        Ui.Run(Sub()
                   Dim main = TaggedAndSaved(False)
                   main.AddLineToDataSet(1, "Character", "Come here", "JOHN", 6, """Come here""")
                   main.AddLineToDataSet(1, "Character", "Why?", "MARY ", 7, """Why?""")
                   ' No file dialog answer is queued, so this save must not ask for a file name.
                   ' If it did, the run would time out.
                   main.SaveToolStripMenuItem.PerformClick()
                   ' Style 0 gives "Mary said," joined to the first speech, then the second speech
                   ' alone, then the description, each on a tab-indented line ending in vbCrLf.
                   Dim before As String = Draft(main, 0)
                   Assert.Contains(vbTab & "Mary said,""Hi there.""" & vbCrLf & vbTab & """Sit down.""" & vbCrLf & vbTab & "John sits.", before)
                   Dim after As String = Draft(main, 1)
                   ' Style 1 moves the attribution after the first speech and turns its final "."
                   ' into ",", so "Hi there." becomes "Hi there,".
                   Assert.Contains(vbTab & """Hi there,"" Mary said." & vbCrLf & vbTab & """Sit down.""" & vbCrLf, after)
                   ' A final letter stays before the comma, and a final "?" stays in place of it.
                   Assert.Contains(vbTab & """Come here,"" John said." & vbCrLf & vbTab & """Why?"" Mary said." & vbCrLf, after)
                   ' The main form must be usable again once the Style and Novel windows have
                   ' closed.
                   Assert.True(main.Enabled)
                   ' Any message box shown during the run would have been recorded here.
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub ScreenplayDraftFromANovelIsSavedFromItsFileMenu()
        Ui.Run(Sub()
                   ' Started as a novel, so MakeScreenplay opens the Novel window without a Style
                   ' window first, and only the Novel window is answered.
                   Dim main = TaggedAndSaved(True)
                   Dim path As String = IO.Path.Combine(Ui.Folder, "draft.txt")
                   Ui.When(Of Global.ScreenplayToNovel.Novel)(
                       Sub(f)
                           ' Queued inside the answer, so the file dialog answer is ready before
                           ' the window's Save item opens the dialog.
                           Ui.Choose(f.SaveFileDialog1, path)
                           f.SaveToolStripMenuItem.PerformClick()
                           f.Close()
                       End Sub)
                   main.MakeScreenplay.PerformClick()
                   Dim text As String = IO.File.ReadAllText(path)
                   ' The draft uses vbLf breaks. It opens with "FADE IN:", puts headers
                   ' unindented, character cues after 25 spaces (keeping "MARY "), dialogue after
                   ' 12, and transitions after 44.
                   Assert.StartsWith("FADE IN:" & vbLf & "INT. KITCHEN - NIGHT" & vbLf, text)
                   Assert.Contains(Space(25) & "MARY " & vbLf & Space(12) & "Hi there.", text)
                   ' Only the super's presence is checked, not its indent.
                   Assert.Contains("THREE YEARS LATER", text)
                   Assert.Contains(Space(44) & "CUT TO:", text)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReportCountsTheTagsAndListsTheSceneHeaders()
        Ui.Run(Sub()
                   Dim main = TaggedAndSaved(True)
                   Dim text As String = ""
                   Ui.When(Of Global.ScreenplayToNovel.report)(
                       Sub(f)
                           ' Button1 fills the report box. Removing vbCr lets the checks below
                           ' match lines with vbLf alone.
                           f.Button1.PerformClick()
                           text = f.RichTextBox1.Text.Replace(vbCr, "")
                           f.Close()
                       End Sub)
                   main.ReportToolStripMenuItem.PerformClick()
                   ' The headers are counted by prefix: one INT. and one EXT. Descriptions count
                   ' the two Desc rows, dialogue lines the two Character rows, plus one SUPER and
                   ' one OUT.
                   Assert.Contains("Number of scene headers: 2" & vbLf & "Interior (INT.): 1" & vbLf & "Exterior (EXT.): 1", text)
                   Assert.Contains("Number of descriptions: 2" & vbLf & "Number of dialogue lines: 2" & vbLf & "Number of supers: 1" & vbLf & "Number of transitions: 1", text)
                   ' Headers are listed in the order their rows were added.
                   Assert.Contains("Scene headers:" & vbLf & "INT. KITCHEN - NIGHT" & vbLf & "EXT. STREET - DAY" & vbLf, text)
                   Assert.EndsWith("End of report.", text)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewReportsOpensTheChosenReport()
        Ui.Run(Sub()
                   Dim main = TaggedAndSaved(False)
                   Dim shown As New List(Of String)
                   ' The first go click comes with no report chosen, which shows the message
                   ' asserted at the end and leaves the window open. The second click, with
                   ' RadioButton1 checked, opens the tag report.
                   Ui.When(Of Global.ScreenplayToNovel.viewreport)(
                       Sub(f)
                           f.go.PerformClick()
                           f.RadioButton1.Checked = True
                           f.go.PerformClick()
                       End Sub)
                   ' Note's default answer closes the report, which lets the viewreport window and
                   ' then the menu click return.
                   Note(Of Global.ScreenplayToNovel.report)(shown)
                   main.viewreports.PerformClick()
                   ' A second round picks RadioButton2, which opens the character report.
                   Ui.When(Of Global.ScreenplayToNovel.viewreport)(
                       Sub(f)
                           f.RadioButton2.Checked = True
                           f.go.PerformClick()
                       End Sub)
                   Note(Of Global.ScreenplayToNovel.CharacterReport)(shown)
                   main.viewreports.PerformClick()
                   ' shown lists the windows in the order they appeared.
                   Assert.Equal({"report", "CharacterReport"}, shown)
                   Assert.Equal({"Please choose a report to view."}, Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>
    ''' The next window of type T goes into the list by its type's name, and is answered, or closed.
    ''' </summary>
    Private Shared Sub Note(Of T As Form)(ByVal shown As List(Of String), Optional ByVal answer As Action(Of T) = Nothing)
        ' The window's type name is recorded when the Ui timer hands it over. Without an answer it
        ' is simply closed, which unblocks whatever click showed it.
        Ui.When(Of T)(
            Sub(f)
                shown.Add(f.GetType().Name)
                If answer Is Nothing Then f.Close() Else answer(f)
            End Sub)
    End Sub

    <Fact>
    Public Sub UnsavedWorkIsFirstOfferedASave()
        Ui.Run(Sub()
                   ' Nothing is saved, so every command below meets a save prompt first.
                   Dim main = Ui.Start(False)
                   main.RichTextBox1.Text = "Mary walks in."
                   Dim shown As New List(Of String)
                   Dim asked As New List(Of String)
                   ' Button2 on the save window declines. The Style window that follows is then
                   ' closed unanswered.
                   Note(Of Global.ScreenplayToNovel.save)(shown, Sub(f) f.Button2.PerformClick())
                   Note(Of Global.ScreenplayToNovel.Style)(shown)
                   main.MakeScreenplay.PerformClick()
                   ' saved is reset before each command, so that each one prompts again.
                   main.saved = False
                   ' Declining here still lets the report open. The prompt's label text is
                   ' collected to check its wording.
                   Note(Of Global.ScreenplayToNovel.savebeforreport)(shown,
                       Sub(f)
                           asked.Add(f.Label1.Text)
                           f.Button2.PerformClick()
                       End Sub)
                   Note(Of Global.ScreenplayToNovel.report)(shown)
                   main.ReportToolStripMenuItem.PerformClick()
                   main.saved = False
                   Dim path As String = IO.Path.Combine(Ui.Folder, "saved.rtf")
                   Note(Of Global.ScreenplayToNovel.savebeforecharacterreport)(shown,
                       Sub(f)
                           asked.Add(f.Label1.Text)
                           ' Button1 saves through the main form's SaveFileDialog1, so the file
                           ' answer is queued on that dialog.
                           Ui.Choose(main.SaveFileDialog1, path)
                           f.Button1.PerformClick()
                       End Sub)
                   Note(Of Global.ScreenplayToNovel.CharacterReport)(shown)
                   main.CharacterReportToolStripMenuItem.PerformClick()
                   ' The save from the prompt wrote the file before the character report opened.
                   Assert.True(IO.File.Exists(path))
                   main.saved = False
                   Note(Of Global.ScreenplayToNovel.savefrommain)(shown,
                       Sub(f)
                           asked.Add(f.Label1.Text)
                           f.Button2.PerformClick()
                       End Sub)
                   ' Declining the save on Close clears the editor.
                   main.CloseToolStripMenuItem.PerformClick()
                   Assert.Equal("", main.RichTextBox1.Text)
                   Assert.Equal({"save", "Style", "savebeforreport", "report", "savebeforecharacterreport", "CharacterReport", "savefrommain"}, shown)
                   Assert.Equal({"Would you like to save before viewing the report?", "Would you like to save before viewing the character report?", "Would you like to save before closing?"}, asked)

                   ' A save cancelled in its file dialog goes on to nothing; Exit ends after one prompt.
                   main.RichTextBox1.Text = "Mary walks in."
                   main.saved = False
                   Note(Of Global.ScreenplayToNovel.savefrommain)(shown,
                       Sub(f)
                           ' Nothing as the path cancels the file dialog, and the close is then
                           ' abandoned, leaving the text below.
                           Ui.Choose(main.SaveFileDialog1, Nothing)
                           f.Button1.PerformClick()
                       End Sub)
                   main.CloseToolStripMenuItem.PerformClick()
                   Assert.Equal("Mary walks in.", main.RichTextBox1.Text)
                   Note(Of Global.ScreenplayToNovel.savefrommain)(shown, Sub(f) f.Button2.PerformClick())
                   main.ExitToolStripMenuItem.PerformClick()
                   Assert.True(main.IsDisposed)
                   ' Nine windows: the seven listed earlier, plus the savefrommain prompts from
                   ' the cancelled close and from Exit.
                   Assert.Equal(9, shown.Count)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub
End Class
