''' <summary>
''' Checks the tagging tools. Each tool's modal window takes text, and the main form puts it into
''' the editor, adds one row to mydataTable and highlights it in that tag's colour. Undo and redo
''' reverse and restore an insertion. StartOnAnEmptyLine and AssertInserted set up and check the
''' shared case of a novel with the caret on an empty line.
''' </summary>
Public Class TaggingTests
    ''' <summary>
    ''' Editor lines: 0 "It is night.", 1 "Mary comes in.", 2 "She waits.", 3 empty, 4 the speech.
    ''' </summary>
    Private Const Story As String = "It is night." & vbLf & "Mary comes in." & vbLf & "She waits." & vbLf & vbLf & """Hello,"" Mary says."

    ''' <summary>
    ''' A novel started with the caret on the empty line 3 of a short story.
    ''' </summary>
    Private Shared Function StartOnAnEmptyLine() As Global.ScreenplayToNovel.ScreenplayToNovel
        Dim main = Ui.Start(True)
        main.RichTextBox1.Text = Story
        main.RichTextBox1.Select(main.RichTextBox1.GetFirstCharIndexFromLine(3), 0)
        Return main
    End Function

    ''' <summary>
    ''' The single tag row, the editor's line that shows its text, and its highlight.
    ''' </summary>
    Private Shared Sub AssertInserted(ByVal main As Global.ScreenplayToNovel.ScreenplayToNovel, ByVal line As Integer, ByVal type As String, ByVal text As String, ByVal colour As Color)
        Assert.Equal(text, main.RichTextBox1.Lines(line))
        ' Single fails unless exactly one tag row exists.
        Dim row As DataRow = main.mydataTable.Rows.Cast(Of DataRow)().Single()
        Assert.Equal({type, text, "Description", text}, {row("Type"), row("Text"), row("Character"), row("Original")})
        Assert.Equal(3, row("LineNumber"))
        ' Colours are compared by ARGB, since Color equality also compares names.
        Assert.Equal(colour.ToArgb(), BackColorAt(main, text).ToArgb())
        Assert.True(main.Enabled)
        Assert.Empty(Ui.Messages)
    End Sub

    Private Shared Function BackColorAt(ByVal main As Global.ScreenplayToNovel.ScreenplayToNovel, ByVal text As String) As Color
        ' Selects the first occurrence of the text, which moves the caret. Call it only after the
        ' checks that depend on the editor's selection.
        main.RichTextBox1.Select(main.RichTextBox1.Text.IndexOf(text), text.Length)
        Return main.RichTextBox1.SelectionBackColor
    End Function

    <Fact>
    Public Sub DialogueStoresTheSelectionAsTheClickedCharactersLine()
        Ui.Run(Sub()
                   Dim main = Ui.Start(False)
                   main.RichTextBox1.Text = """Hello,"" Mary says."
                   main.CharacterList.Items.Add("MARY")
                   main.CharacterList.SelectedIndex = 0
                   ' The first 8 characters are the quoted "Hello," including both quote marks.
                   main.RichTextBox1.Select(0, 8)
                   Ui.When(Of Global.ScreenplayToNovel.Dialogue)(
                       Sub(f)
                           ' The Dialogue window shows the clicked character and the speech with
                           ' its quotes removed.
                           Assert.Equal("MARY", f.CharacterBox.Text)
                           Assert.Equal("Hello,", f.RichTextBox1.Text)
                           f.AddDialogue.PerformClick()
                       End Sub)
                   ' ListBox has no PerformClick, so the protected OnClick is invoked through
                   ' reflection. That click opens the Dialogue window for the selection.
                   GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.CharacterList, {EventArgs.Empty})
                   Dim row As DataRow = main.mydataTable.Rows.Cast(Of DataRow)().Single()
                   ' Text drops the quotes, Original keeps them, and Character is the list item
                   ' clicked.
                   Assert.Equal({"Character", "Hello,", "MARY", """Hello,"""}, {row("Type"), row("Text"), row("Character"), row("Original")})
                   Assert.Equal(Color.Orange.ToArgb(), BackColorAt(main, """Hello,""").ToArgb())
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub CreateHeaderPutsTheChosenIntOrExtBeforeTheHeaderOnTheCurrentLine()
        Ui.Run(Sub()
                   Dim main = StartOnAnEmptyLine()
                   ' An empty header fails to paste, and records no tag.
                   Ui.When(Of Global.ScreenplayToNovel.CreateHeader)(Sub(f) f.IncludeHeader.PerformClick())
                   main.CreateHeader.PerformClick()
                   Assert.Equal({"Error code 10-004: Error in creating header."}, Ui.Messages)
                   Assert.Equal(0, main.mydataTable.Rows.Count)
                   Ui.Messages.Clear()
                   Ui.When(Of Global.ScreenplayToNovel.CreateHeader)(
                       Sub(f)
                           ' Index 0 gives the "INT." prefix in front of the typed header.
                           f.INT_EXT.SelectedIndex = 0
                           f.RichTextBox1.Text = "KITCHEN - NIGHT"
                           f.IncludeHeader.PerformClick()
                       End Sub)
                   main.CreateHeader.PerformClick()
                   AssertInserted(main, 3, "HEADER", "INT. KITCHEN - NIGHT", Color.LightGreen)
                   ' The header window's default instance is emptied after inserting, so its next
                   ' use starts blank.
                   Assert.Equal("", Ui.Forms.CreateHeader.RichTextBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub CreateSuperInsertsTheUpperCasedSuper()
        Ui.Run(Sub()
                   Dim main = StartOnAnEmptyLine()
                   Ui.When(Of Global.ScreenplayToNovel.createsuper)(
                       Sub(f)
                           f.RichTextBox1.Text = "Three years later"
                           f.IncludeSuper.PerformClick()
                       End Sub)
                   main.createsuper.PerformClick()
                   ' The super typed in mixed case is stored and shown in upper case.
                   AssertInserted(main, 4, "SUPER", "THREE YEARS LATER", Color.Yellow)
               End Sub)
    End Sub

    <Fact>
    Public Sub TransitionOutInsertsTheUpperCasedTransition()
        Ui.Run(Sub()
                   Dim main = StartOnAnEmptyLine()
                   Ui.When(Of Global.ScreenplayToNovel.transition_out)(
                       Sub(f)
                           f.RichTextBox1.Text = "cut to:"
                           f.IncludeTransition.PerformClick()
                       End Sub)
                   main.trans_out.PerformClick()
                   AssertInserted(main, 4, "OUT", "CUT TO:", Color.Green)
               End Sub)
    End Sub

    <Fact>
    Public Sub UndoTakesAnInsertedTagOffAndRedoPutsItBack()
        Ui.Run(Sub()
                   Dim main = StartOnAnEmptyLine()
                   Ui.When(Of Global.ScreenplayToNovel.createsuper)(
                       Sub(f)
                           f.RichTextBox1.Text = "Three years later"
                           f.IncludeSuper.PerformClick()
                       End Sub)
                   main.createsuper.PerformClick()
                   ' Undo removes both the row and the editor text. Redo restores both, along with
                   ' the yellow highlight.
                   main.UndoToolStripMenuItem.PerformClick()
                   Assert.Equal(0, main.mydataTable.Rows.Count)
                   Assert.DoesNotContain("THREE YEARS LATER", main.RichTextBox1.Text)
                   main.RedoToolStripMenuItem.PerformClick()
                   Assert.Equal("SUPER", main.mydataTable.Rows.Cast(Of DataRow)().Single()("Type"))
                   Assert.Equal(Color.Yellow.ToArgb(), BackColorAt(main, "THREE YEARS LATER").ToArgb())
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub
End Class
