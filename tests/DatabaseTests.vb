''' <summary>
''' Drives the main form through whole user paths against the database: saving and reopening a
''' project, opening foreign files, Save and Save As, the tense change of Make Description, and the
''' character report. Each test runs inside Ui.Run and starts the main form with Ui.Start, True for
''' a novel and False for a screenplay. A dialog is answered by a handler given to Ui.When before
''' the click that shows it. A file dialog is answered by the path handed to Ui.Choose first. Most
''' tests end by asserting that Ui.Messages is empty, and the failure cases assert the exact error
''' text it holds.
''' </summary>
Public Class DatabaseTests
    ''' <summary>
    ''' Make Description on the editor's selection, answered Done; the description it added.
    ''' </summary>
    Private Shared Function Describe(ByVal main As Global.ScreenplayToNovel.ScreenplayToNovel) As String
        ' The text is taken as the question form appears, before Done adds the row.
        Dim text As String = ""
        Ui.When(Of Global.ScreenplayToNovel.mydescriptionquestion)(
            Sub(f)
                text = Ui.Forms.Description.thetext
                f.AddDescription.PerformClick()
            End Sub)
        ' The handler is set before this click because the click opens the dialogs it answers.
        main.MakeDescriptionButton.PerformClick()
        Return text
    End Function

    ''' <summary>
    ''' A novel or a screenplay started on the given text, all of it selected.
    ''' </summary>
    Private Shared Function StartSelected(ByVal novel As Boolean, ByVal text As String) As Global.ScreenplayToNovel.ScreenplayToNovel
        Dim main = Ui.Start(novel)
        main.RichTextBox1.Text = text
        main.RichTextBox1.SelectAll()
        Return main
    End Function

    <Fact>
    Public Sub SavedProjectOpensAgainWithTextCharactersAndTags()
        Ui.Run(Sub()
                   Dim main = Ui.Start(False)
                   main.RichTextBox1.Text = "MARY enters." & vbLf & "JOHN follows her." & vbLf & "Mary's dog walks in."
                   ' Offsets count vbLf as one character: MARY is 0 to 3, and JOHN starts at 12 +
                   ' 1 = 13.
                   main.RichTextBox1.Select(0, 4)
                   main.AddCharacterButton.PerformClick()
                   main.RichTextBox1.Select(13, 4)
                   main.AddCharacterButton.PerformClick()
                   ' O'HARA is added to the list directly, so its apostrophe must survive the save
                   ' and reopen.
                   main.CharacterList.Items.Add("O'HARA")
                   main.RichTextBox1.Select(31, 20)
                   Ui.When(Of Global.ScreenplayToNovel.mydescriptionquestion)(Sub(f) f.AddDescription.PerformClick())
                   main.MakeDescriptionButton.PerformClick()
                   Dim path As String = Ui.Save(main, "project.rtf")
                   Dim id As String = main.projectid
                   main.CloseToolStripMenuItem.PerformClick()
                   ' Close empties the editor, so the text checked after Open comes from the file.
                   Assert.Equal("", main.RichTextBox1.Text)

                   Ui.Choose(main.OpenFileDialog1, path)
                   main.OpenToolStripMenuItem.PerformClick()
                   Assert.Equal(id, main.projectid)
                   Assert.Equal("Mary's dog walks in.", main.RichTextBox1.Lines(2))
                   ' The list comes back in the order it was saved, with the two names added from
                   ' the editor before O'HARA.
                   Assert.Equal({"MARY", "JOHN", "O'HARA"}, main.CharacterList.Items.Cast(Of String)())
                   ' Single also proves that adding characters stored no rows; the one row is the
                   ' description.
                   Dim row As DataRow = main.mydataTable.Rows.Cast(Of DataRow)().Single()
                   Assert.Equal("Desc", row("Type"))
                   ' Trim allows for whitespace around the changed text; the tense change turned
                   ' walks into walked.
                   Assert.Equal("Mary's dog walked in.", row("Text").ToString().Trim())
                   Assert.Equal("Mary's dog walks in.", row("Original"))
                   Assert.Equal({2, 1}, {row("LineNumber"), row("LineCount")})
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenLoadsOtherRtfWithoutTagsAndRefusesOtherFiles()
        Ui.Run(Sub()
                   Dim main = Ui.Start(False)
                   Dim plain As String = IO.Path.Combine(Ui.Folder, "plain.rtf")
                   Using box As New RichTextBox With {.Text = "Just a story."}
                       box.SaveFile(plain)
                   End Using
                   main.RichTextBox1.Text = "Unsaved."
                   main.CharacterList.Items.Add("MARY")
                   main.AddLineToDataSet(1, "Desc", "x", "Description", 0, "x")
                   ' Choosing Nothing stands for a cancelled dialog, which must leave the unsaved
                   ' text, row and saved flag as they were.
                   Ui.Choose(main.OpenFileDialog1, Nothing)
                   main.OpenToolStripMenuItem.PerformClick()
                   Assert.Equal("Unsaved.", main.RichTextBox1.Text)
                   Assert.Equal(1, main.mydataTable.Rows.Count)
                   Assert.False(main.saved)

                   Ui.Choose(main.OpenFileDialog1, plain)
                   main.OpenToolStripMenuItem.PerformClick()
                   ' An RTF without the project id loads as text only and drops the previous
                   ' project's id, rows and characters.
                   Assert.Equal("Just a story.", main.RichTextBox1.Text.Trim())
                   Assert.Equal("", main.projectid)
                   Assert.Equal(0, main.mydataTable.Rows.Count)
                   Assert.Equal(0, main.CharacterList.Items.Count)
                   Assert.Empty(Ui.Messages)

                   Dim other As String = IO.Path.Combine(Ui.Folder, "notes.txt")
                   IO.File.WriteAllText(other, "notes")
                   Ui.Choose(main.OpenFileDialog1, other)
                   main.OpenFileDialog1.Filter = ""
                   main.OpenToolStripMenuItem.PerformClick()
                   ' Only this message is expected for a file that is not RTF.
                   Assert.Equal({"Could not open file."}, Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveKeepsOneCopyOfTheRowsAndSaveAsMakesASecondProject()
        Ui.Run(Sub()
                   Dim main = Ui.Start(False)
                   main.RichTextBox1.Text = "Mary walks in."
                   main.CharacterList.Items.Add("MARY")
                   main.AddLineToDataSet(1, "Desc", "Mary walked in.", "Description", 0, "Mary walks in.")
                   Dim first As String = Ui.Save(main, "first.rtf")
                   Dim firstid As String = main.projectid
                   ' This is a second save of the same project, and the reopen below checks that
                   ' it leaves one row, not two.
                   main.SaveToolStripMenuItem.PerformClick()
                   Dim second As String = IO.Path.Combine(Ui.Folder, "second.rtf")
                   Ui.Choose(main.SaveFileDialog1, second)
                   main.SaveAsToolStripMenuItem.PerformClick()
                   Assert.NotEqual(firstid, main.projectid)
                   ' The project id is written into the file as hidden RTF text after the marker
                   ' 8976.
                   Assert.Contains("{\v 8976" & main.projectid & "}", IO.File.ReadAllText(second))

                   Ui.Choose(main.OpenFileDialog1, first)
                   main.OpenToolStripMenuItem.PerformClick()
                   Assert.Equal(firstid, main.projectid)
                   Assert.Equal(1, main.mydataTable.Rows.Count)
                   Assert.Equal(1, main.CharacterList.Items.Count)
                   Assert.Empty(Ui.Messages)

                   ' A save that fails on a row keeps the rows stored before it.
                   main.mydataTable.Rows(0)("Original") = DBNull.Value
                   main.SaveToolStripMenuItem.PerformClick()
                   ' The failed save reports error 1-008 once, and its text is matched exactly.
                   Assert.Equal({"Error code 1-008.  Error in Save file."}, Ui.Messages)
                   Ui.Choose(main.OpenFileDialog1, first)
                   main.OpenToolStripMenuItem.PerformClick()
                   Assert.Equal("Mary walks in.", main.mydataTable.Rows(0)("Original"))
                   Assert.Equal(1, main.CharacterList.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub MakeDescriptionChangesTheTenseAndWaitsForAChoice()
        Ui.Run(Sub()
                   Dim main = Ui.Start(False)
                   main.RichTextBox1.Text = "He walks to the door and nods and opens it." & vbLf & "She lies down and leaves it."
                   ' The first line is 43 characters long, so Select(0, 43) takes all of it, and
                   ' Select(44, 28) takes all of the second line after its vbLf.
                   main.RichTextBox1.Select(0, 43)
                   Dim text As String = Describe(main)
                   Assert.Equal("He walked to the door and nodded and opened it.", text.Trim())

                   main.RichTextBox1.Select(44, 28)
                   Dim shown As String = ""
                   ' One handler answers both words: ChangeButton2 takes "lied" for "lies", the
                   ' buttons then offer the choice for "leaves", and ChangeButton takes "left".
                   Ui.When(Of Global.ScreenplayToNovel.Description)(
                       Sub(f)
                           Assert.True(f.ChangeButton.Visible)
                           Assert.Equal("Change to: lay?", f.ChangeButton.Text)
                           Assert.Equal("Change to: lied?", f.ChangeButton2.Text)
                           f.ChangeButton2.PerformClick()
                           shown = f.ChangeButton.Text & If(f.ChangeButton2.Visible, " " & f.ChangeButton2.Text, "")
                           f.ChangeButton.PerformClick()
                       End Sub)
                   text = Describe(main)
                   Assert.Equal("She lied down and left it.", text.Trim())
                   ' "leaves" has one choice only, so the second button stays hidden.
                   Assert.Equal("Change to: left?", shown)
                   ' Each Make Description adds one row.
                   Assert.Equal(2, main.mydataTable.Rows.Count)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub MakeDescriptionDoNotChangeKeepsTheWordAsItStands()
        Ui.Run(Sub()
                   Dim main = StartSelected(False, "She lies down. He lies.")
                   Ui.When(Of Global.ScreenplayToNovel.Description)(
                       Sub(f)
                           ' Each click keeps one "lies", so two clicks leave both words as they
                           ' stand.
                           f.DoNotchangeButton.PerformClick()
                           f.DoNotchangeButton.PerformClick()
                       End Sub)
                   Assert.Equal("She lies down. He lies.", Describe(main).Trim())
               End Sub)
    End Sub

    <Fact>
    Public Sub MakeDescriptionFromANovelTurnsThePastIntoThePresent()
        Ui.Run(Sub()
                   ' From a novel the change runs the other way, past into present.
                   Dim main = StartSelected(True, "He walked to the door and opened it.")
                   Dim text As String = Describe(main)
                   Assert.Equal("He walks to the door and opens it.", text.Trim())
               End Sub)
    End Sub

    <Fact>
    Public Sub CharacterReportCountsEachCharactersWords()
        Ui.Run(Sub()
                   Dim main = Ui.Start(False)
                   main.RichTextBox1.Text = "Hi there. Come in. Thanks, Mary."
                   main.CharacterList.Items.AddRange({"MARY ", "JOHN"})
                   ' The trailing space in "MARY " is kept, so the report line reads "MARY : 4
                   ' words.", which is 2 words in "Hi there." plus 2 in "Come in.".
                   main.AddLineToDataSet(1, "Character", "Hi there.", "MARY ", 0, "Hi there.")
                   main.AddLineToDataSet(2, "Character", "Come in.", "MARY ", 0, "Come in.")
                   main.AddLineToDataSet(3, "Character", "Thanks, Mary.", "JOHN", 0, "Thanks, Mary.")
                   ' The project is saved first so its rows are in the database when the report is
                   ' made.
                   Ui.Save(main, "report.rtf")
                   Dim text As String = ""
                   Ui.When(Of Global.ScreenplayToNovel.CharacterReport)(
                       Sub(f)
                           f.Button1.PerformClick()
                           text = f.RichTextBox1.Text
                           f.Close()
                       End Sub)
                   main.CharacterReportToolStripMenuItem.PerformClick()
                   Assert.Contains("Number of characters used: 2", text)
                   Assert.Contains("MARY : 4 words." & vbCrLf & "JOHN: 2 words.", text)
                   Assert.EndsWith("End of report.", text)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub
End Class
