''' <summary>
''' Turns a screenplay typed or loaded into RichTextBox1 into tagged lines kept in an in-memory
''' DataTable, whose rows record the screen line, a per-line count, a type such as HEADER, SUPER,
''' OUT or Character, the converted text, the speaker and the original text. Tagging dialogs are
''' opened after countlinetags sets intLineCount, rows arrive through AddLineToDataSet, and
''' highlighttext colours each tagged passage. Undo moves the newest row into a parallel redo table
''' and redo moves it back, while typing letters or digits, Delete, Backspace or Cut empties the
''' redo table and raises undocount so older rows can't be undone. Save writes the RTF with a
''' trailing hidden "{\v 8976" marker carrying a 13-character project id and rewrites that id's
''' characters and rows in a Jet OLE DB database in one transaction; Open reads the marker back and
''' reloads both. The saved flag, cleared whenever the editor gains focus, sends closing, reports
''' and drafting through save prompts first.
''' </summary>
Public Class ScreenplayToNovel
    ''' <summary>
    ''' clickedlinestart and clickedlinelength hold the start and length of the line last clicked.
    ''' Pressing Enter resets the length to 0, so a new empty line passes the "create new line"
    ''' checks.
    ''' </summary>
    Dim clickedlinestart As Integer = 0
    Dim clickedlinelength As Integer = 0
    Friend trialversion As Boolean = True
    ''' <summary>
    ''' Shared result slots for doit: intarraynum gets the index chosen or found, strNum the entry
    ''' picked in mode 0 (emptied on a match), and bCheck whether a search matched. CheckCode reads
    ''' bCheck through GetCheck after each doit call, so nothing may reset it between the two.
    ''' </summary>
    Dim intarraynum As Integer = 0
    Dim strNum As String = ""
    Dim bCheck As Boolean = False
    ''' <summary>
    ''' Supplies checkprojectid when a file is opened and checkdialogue in makedialogue.
    ''' </summary>
    Dim parser As New ParsingClass
    ''' <summary>
    ''' Next ComboCount value handed out by createcomboitems; it rises by one per HEADER row, and
    ''' nothing in this class sets it back to 0.
    ''' </summary>
    Friend combocount As Integer = 0
    ''' <summary>
    ''' myComboTable is placed in myComboDataSet by createcombodataset, which has to run before
    ''' createcomboitems looks the table up by its name "COMBO".
    ''' </summary>
    Friend myComboDataSet As New System.Data.DataSet("COMBODataSet")
    Friend myComboTable As New System.Data.DataTable("COMBO")
    Dim mynamearray As String()
    ''' <summary>
    ''' createcolumns adds mydataTable to mydataset, so mydataset.Tables("ScreenplayToNovel") and
    ''' mydataTable are one object and the code uses both names for it. Its rows are the tags, and
    ''' undo always works on the last row.
    ''' </summary>
    Friend mydataset As New System.Data.DataSet("NewDataSet")
    Friend mydataTable As New System.Data.DataTable("ScreenplayToNovel")
    Dim mycurrentdescription As String = ""
    ''' <summary>
    ''' Empty means the document has no project yet, so Save generates a new 13-character id and
    ''' asks for a file. Open fills it from the file's marker when checkprojectid accepts the file,
    ''' while Save As and Close empty it.
    ''' </summary>
    Friend projectid As String = ""
    Dim mysavedir As String = ""
    ''' <summary>
    ''' Rows taken off the tag table by undo wait here, newest last, for redo; typing, Delete,
    ''' Backspace and Cut empty it, and Open or Close can too.
    ''' </summary>
    Friend mydatasetredo As New System.Data.DataSet("NewDataSetRedo")
    Friend mydatatableredo As New System.Data.DataTable("ScreenplayToNovelRedo")
    ''' <summary>
    ''' Row count of the tag table at the last typing, Delete, Backspace or Cut; undo refuses to go
    ''' below it. Example: with 5 rows and undocount 3, two undos are allowed.
    ''' </summary>
    Dim undocount As Integer = 0
    ''' <summary>
    ''' Path of the RTF last opened as a project or saved; a Save with a project id overwrites this
    ''' file.
    ''' </summary>
    Friend filename As String = ""
    ''' <summary>
    ''' True after a committed save or an Open that picked a file; the GotFocus handler sets it back
    ''' to False, and the close, exit, report and draft commands show a prompt while it is False.
    ''' </summary>
    Friend saved As Boolean = False
    ''' <summary>
    ''' Set by countlinetags just before each tagging dialog opens: one more than the rows already
    ''' on the caret's line, that is, the per-line count the next tag there would take.
    ''' </summary>
    Friend intLineCount As Integer = 0

    ''' <summary>
    ''' Each Open and Save builds its own connection from this string to the database file in the
    ''' program's startup folder, and closes it before returning.
    ''' </summary>
    Friend connString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & (Application.StartupPath & "\stn.db.screenplay.mdb;password=;")
    ''' <summary>
    ''' Appends one tag row and enables Undo. intLine is the screen line and goes to LineNumber;
    ''' intlinecounter is the per-line count and goes to LineCount. The row lands at the end, which
    ''' is where undo looks, and it is not accepted, so undo's Delete later removes it outright. If
    ''' the add throws, the message shows and no row is added, though Undo stays enabled.
    ''' </summary>
    Friend Sub AddLineToDataSet(ByVal intlinecounter As Integer, ByVal strtype As String, ByVal strtext As String, ByVal strCharacter As String, ByVal intLine As Integer, ByVal strOrig As String)
        Try
            UndoToolStripMenuItem.Enabled = True
            Dim mydatarow As System.Data.DataRow = mydataset.Tables("ScreenplayToNovel").NewRow
            mydatarow.Item("LineNumber") = intLine
            mydatarow.Item("LineCount") = intlinecounter
            mydatarow.Item("Type") = strtype
            mydatarow.Item("Text") = strtext
            mydatarow.Item("Character") = strCharacter
            mydatarow.Item("Original") = strOrig
            mydataset.Tables("ScreenplayToNovel").Rows.Add(mydatarow)
        Catch ex As Exception
            MsgBox("Error code 1-001:  Error in Dataset.")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the six typed columns of the tag table and attaches the table to mydataset; Load
    ''' calls it once, before anything can add a row, since AddLineToDataSet and Open fill columns
    ''' by name. LineCount is added last, so it is the sixth column even though it is made second.
    ''' </summary>
    Private Sub createcolumns()
        Try
            mydataset.Tables.Add(mydataTable)
            Dim column As System.Data.DataColumn = New System.Data.DataColumn("LineNumber") 'int
            column.DataType = GetType(Int32)
            Dim column1 As System.Data.DataColumn = New System.Data.DataColumn("LineCount")  'int
            column1.DataType = GetType(Int32)
            Dim column2 As System.Data.DataColumn = New System.Data.DataColumn("Type")     'string
            column2.DataType = GetType(String)
            Dim column3 As System.Data.DataColumn = New System.Data.DataColumn("Text")    'string
            column3.DataType = GetType(String)
            Dim column4 As System.Data.DataColumn = New System.Data.DataColumn("Character") 'string
            column4.DataType = GetType(String)
            Dim column5 As System.Data.DataColumn = New System.Data.DataColumn("Original") 'string
            column5.DataType = GetType(String)
            With mydataTable
                .Columns.Add(column)
                .Columns.Add(column2)
                .Columns.Add(column3)
                .Columns.Add(column4)
                .Columns.Add(column5)
                .Columns.Add(column1)
            End With
        Catch ex As Exception
            MsgBox("Error code 1-002:  Error in Columns.")
        End Try
    End Sub
    ''' <summary>
    ''' Gives the redo table the same column names and types as the tag table, so undo and redo can
    ''' copy a row field by field in either direction.
    ''' </summary>
    Private Sub createcolumnsredo()
        Try
            mydatasetredo.Tables.Add(mydatatableredo)
            Dim columnredo As System.Data.DataColumn = New System.Data.DataColumn("LineNumber") 'int
            columnredo.DataType = GetType(Int32)
            Dim column1redo As System.Data.DataColumn = New System.Data.DataColumn("LineCount") 'int
            column1redo.DataType = GetType(Int32)
            Dim column2redo As System.Data.DataColumn = New System.Data.DataColumn("Type")     'string
            column2redo.DataType = GetType(String)
            Dim column3redo As System.Data.DataColumn = New System.Data.DataColumn("Text")    'string
            column3redo.DataType = GetType(String)
            Dim column4redo As System.Data.DataColumn = New System.Data.DataColumn("Character") 'string
            column4redo.DataType = GetType(String)
            Dim column5redo As System.Data.DataColumn = New System.Data.DataColumn("Original") 'string
            column5redo.DataType = GetType(String)
            With mydatatableredo
                .Columns.Add(columnredo)
                .Columns.Add(column2redo)
                .Columns.Add(column3redo)
                .Columns.Add(column4redo)
                .Columns.Add(column5redo)
                .Columns.Add(column1redo)
            End With
        Catch ex As Exception
            MsgBox("Error code 1-003:  Error in Redo - Columns.")
        End Try
    End Sub
    ''' <summary>
    ''' Moves the newest tag row to the redo table. It first repaints that row's original text with
    ''' a white background, then, for HEADER, SUPER and OUT rows, removes the text those tags put
    ''' into the editor, and last deletes the row. Rows at or below undocount stay: with undocount 2
    ''' and 4 rows, only the last two rows can be undone.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_onclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        Try
            ' Undo is disabled before this click removes its row, when that row is the last one
            ' above the boundary.
            If mydataTable.Rows.Count <= undocount + 1 Then
                UndoToolStripMenuItem.Enabled = False
            End If
            ' When no row lies above the boundary, nothing changes and only the message shows.
            If mydataTable.Rows.Count > 0 And mydataTable.Rows.Count > undocount Then
                RedoToolStripMenuItem.Enabled = True
                ' The white background takes away the highlight laid by highlighttext, searching
                ' from the start of the stored line just as it did.
                highlighttext(mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Original"), mydataTable.Rows(mydataTable.Rows.Count - 1).Item("LineNumber"), "white")
                ' The copy goes to the end of the redo table, so redo takes back the most recently
                ' undone row first.
                Dim mydatarow As System.Data.DataRow = mydatasetredo.Tables("ScreenplayToNovelRedo").NewRow
                mydatarow.Item("LineNumber") = mydataTable.Rows(mydataTable.Rows.Count - 1).Item("LineNumber")
                mydatarow.Item("Type") = mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Type")
                mydatarow.Item("Text") = mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Text")
                mydatarow.Item("Character") = mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Character")
                mydatarow.Item("Original") = mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Original")
                mydatarow.Item("LineCount") = mydataTable.Rows(mydataTable.Rows.Count - 1).Item("LineCount")
                mydatasetredo.Tables("ScreenplayToNovelRedo").Rows.Add(mydatarow)
                ' Only these three types put their own text into the editor, as redo shows by
                ' pasting it back, so only they need text removed here; other types just lose
                ' their highlight.
                If mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Type") = "HEADER" Or mydataTable.Rows(mydataTable.Rows.Count - 1).Item("type") = "SUPER" Or mydataTable.Rows(mydataTable.Rows.Count - 1).Item("type") = "OUT" Then
                    Dim mystartlocation As Integer
                    ' Case-insensitive search for the original text from the first character of
                    ' the row's line onward; a match further down the document is also accepted.
                    mystartlocation = InStr(RichTextBox1.GetFirstCharIndexFromLine(mydataTable.Rows(mydataTable.Rows.Count - 1).Item("LineNumber")) + 1, RichTextBox1.Text, mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Original"), CompareMethod.Text)
                    If mystartlocation > 0 Then
                        RichTextBox1.Focus()
                        ' InStr is 1-based, so mystartlocation - 1 is the text's 0-based start and
                        ' - 2 takes one character before it, the line break; the length is one
                        ' more to cover that character. Example: a 10-character text found at
                        ' position 51 selects 11 characters from index 49, removing the break and
                        ' the text.
                        RichTextBox1.Select(mystartlocation - 2, mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Original").Length + 1)
                        RichTextBox1.SelectedText = ""
                        RichTextBox1.ScrollToCaret()
                        RichTextBox1.DeselectAll()

                    Else
                        ' The method exits before the Delete below, so the row stays in the undo
                        ' table, and its copy leaves the redo table again.
                        mydatasetredo.Tables("ScreenplayToNovelRedo").Rows(mydatatableredo.Rows.Count - 1).Delete()
                        MessageBox.Show("String: '" & mydataTable.Rows(mydataTable.Rows.Count - 1).Item("Original") & "' not found", "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

                ' No AcceptChanges is called on this table in this class, so Delete drops the
                ' Added row from the collection at once and Rows.Count falls by one, which the
                ' next undo relies on to find the new last row.
                mydataset.Tables("ScreenplayToNovel").Rows(mydataTable.Rows.Count - 1).Delete()
            Else
                MsgBox("There is nothing to undo.")
            End If
        Catch ex As Exception
            MsgBox("Error code 1-004:  Error undo tool strip.")
        End Try
    End Sub
    ''' <summary>
    ''' Takes the newest redo row back to the end of the tag table, rebuilds the editor text for
    ''' HEADER, SUPER and OUT rows, highlights the original text in its type's colour and removes
    ''' the row from the redo table. The menu is disabled before the last redo row is used, so it is
    ''' off once the table empties.
    ''' </summary>
    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        Try
            If mydatatableredo.Rows.Count = 1 Then
                RedoToolStripMenuItem.Enabled = False
            End If
            If mydatatableredo.Rows.Count > 0 Then
                Dim mydatarow As System.Data.DataRow = mydataset.Tables("ScreenplayToNovel").NewRow
                mydatarow.Item("LineNumber") = mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("LineNumber")
                mydatarow.Item("Type") = mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Type")
                mydatarow.Item("Text") = mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Text")
                mydatarow.Item("Character") = mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Character")
                mydatarow.Item("Original") = mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Original")
                mydatarow.Item("LineCount") = mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("LineCount")
                mydataset.Tables("ScreenplayToNovel").Rows.Add(mydatarow)
                Dim strcolor As String = ""
                If mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Type") = "HEADER" Or mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Type") = "SUPER" Or mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Type") = "OUT" Then
                    ' Colours by type: HEADER LightGreen, OUT green, SUPER (the remaining case)
                    ' yellow; outside this block Character rows get Orange and all other types
                    ' LightBlue.
                    Select Case mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Type")
                        Case "HEADER"
                            strcolor = "LightGreen"
                        Case "OUT"
                            strcolor = "green"
                        Case Else
                            strcolor = "yellow"
                    End Select
                    ' The caret goes one character past the start of the stored line, and the text
                    ' is pasted there through the clipboard, upper-cased and framed by line
                    ' breaks; whatever the user had on the clipboard is replaced.
                    RichTextBox1.Select(RichTextBox1.GetFirstCharIndexFromLine(mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("LineNumber")) + 1, 0)
                    RichTextBox1.ScrollToCaret()
                    Clipboard.SetText(vbCrLf & UCase(mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Text")) & vbCrLf & vbCrLf)
                    RichTextBox1.Paste()

                ElseIf mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Type") = "Character" Then
                    strcolor = "Orange"
                Else
                    strcolor = "LightBlue"
                End If
                ' Runs after the paste, so the search from the line's start finds the restored
                ' text.
                highlighttext(mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("Original"), mydatatableredo.Rows(mydatatableredo.Rows.Count - 1).Item("LineNumber"), strcolor)
                'update dataset
                mydatasetredo.Tables("ScreenplayToNovelredo").Rows(mydatatableredo.Rows.Count - 1).Delete()
            Else
                MsgBox("There is nothing to redo.")
            End If
        Catch ex As Exception
            MsgBox("Error code 1-005.  Error in Redo Tool Strip Menu.")
        End Try
    End Sub
    ''' <summary>
    ''' All documents, tag tables and the project id are cleared once a file is chosen.
    ''' Cancelling leaves the editor, its tags and saved as they were.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_onclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim connection As New OleDb.OleDbConnection(connString)
        Try
            OpenFileDialog1.Filter = "*Rich Text Files (*.rtf)|*.rtf"
            OpenFileDialog1.FileName = ""
            ' The connection is opened before the file dialog and closed on every path below,
            ' including cancel and errors.
            connection.Open()
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                RichTextBox1.Clear()
                ' Both in-memory tables and the character list are emptied before anything is
                ' read, so a later failure leaves an empty editor and no tags rather than old tags
                ' beside new text.
                mydataset.Clear()
                mydatasetredo.Clear()
                mydataTable.Clear()
                mydatatableredo.Clear()
                CharacterList.Items.Clear()
                projectid = ""
                Dim strext As String = System.IO.Path.GetExtension(OpenFileDialog1.FileName)
                ' The check ignores case, so a file ending in ".RTF" opens too.
                If strext.ToLower = ".rtf" Then
                    ' The raw file text is read only to look for the project marker; the editor
                    ' itself is loaded from the file again at the end.
                    Dim myreader As New System.IO.StreamReader(OpenFileDialog1.FileName)
                    Dim myrtfstring As String = myreader.ReadToEnd
                    myreader.Dispose()
                    ' Files that pass checkprojectid are read as projects with their characters and
                    ' tags. Others load as plain RTF with no tags and an empty project id.
                    If parser.checkprojectid(myrtfstring) Then
                        ' Element 1 starts right after the first marker, and its first 13
                        ' characters are the id Save appended. Example: a file ending "...}{\v
                        ' 8976ABCDEFGHIJKLM}" gives element 1 "ABCDEFGHIJKLM}" and projectid
                        ' "ABCDEFGHIJKLM".
                        Dim mysavearray As String() = Split(myrtfstring, "{\v 8976")
                        filename = OpenFileDialog1.FileName
                        projectid = Mid(mysavearray(1).Trim, 1, 13)
                        mysavearray(0) = ""
                        mysavearray(1) = ""
                        'get characters
                        Dim command As New OleDb.OleDbCommand(("SELECT COUNT(CharacterName) AS CharacterCount" & " FROM tblCHARACTERS WHERE ScreenplayToNovelID = ?;"), connection)
                        command.Parameters.AddWithValue("?", projectid)
                        Dim dataadapter1 As New OleDb.OleDbDataAdapter
                        dataadapter1.SelectCommand = command
                        Dim mydataset1 As New DataSet
                        dataadapter1.Fill(mydataset1, "CharCount")
                        Dim mydatatable1 As DataTable = mydataset1.Tables("CharCount")
                        Dim boolhasrecords As Boolean = False
                        For Each drow As System.Data.DataRow In mydatatable1.Rows
                            ' A COUNT without grouping returns a single row, so this loop only
                            ' turns that count into a flag.
                            If drow.Item("CharacterCount") > 0 Then
                                boolhasrecords = True
                                Exit For
                            End If
                        Next
                        command.Dispose()
                        dataadapter1.Dispose()
                        mydatatable1.Dispose()
                        mydataset1.Dispose()
                        If boolhasrecords Then
                            Dim command1 As New OleDb.OleDbCommand(("SELECT *" & " FROM tblCHARACTERS WHERE ScreenplayToNovelID = ?;"), connection)
                            command1.Parameters.AddWithValue("?", projectid)
                            Dim dataadapter2 As New OleDb.OleDbDataAdapter
                            dataadapter2.SelectCommand = command1
                            Dim mydataset2 As New DataSet
                            dataadapter2.Fill(mydataset2, "CharList")
                            Dim mydatatable2 As DataTable = mydataset2.Tables("CharList")
                            For Each drow As System.Data.DataRow In mydatatable2.Rows
                                ' Names were stored with apostrophes written as "##"; this turns
                                ' them back and upper-cases them as AddCharacterButton does.
                                CharacterList.Items.Add(UCase(drow.Item("CharacterName").replace("##", "'")))
                            Next
                            dataadapter2.Dispose()
                            mydataset2.Dispose()
                            command1.Dispose()
                            mydatatable2.Dispose()
                        End If
                        ' Emptied again so the rows loaded next form the whole tag table.
                        mydataset.Clear()
                        'get screenplay - only if there is a screenplay there.
                        Dim command2 As New OleDb.OleDbCommand(("SELECT COUNT(TheLineNumber)" & " AS LineCount FROM tblSAVE_SCREENPLAY_TO_NOVEL WHERE ScreenplayToNovelID = ?;"), connection)
                        command2.Parameters.AddWithValue("?", projectid)
                        Dim dataadapter3 As New OleDb.OleDbDataAdapter
                        dataadapter3.SelectCommand = command2
                        Dim mydataset3 As New DataSet
                        dataadapter3.Fill(mydataset3, "LineCounter")
                        Dim mydatatable3 As DataTable = mydataset3.Tables("LineCounter")
                        Dim boolhasrecords2 As Boolean = False
                        For Each drow As System.Data.DataRow In mydatatable3.Rows
                            If drow.Item("LineCount") > 0 Then
                                boolhasrecords2 = True
                                Exit For
                            End If
                        Next
                        command2.Dispose()
                        dataadapter3.Dispose()
                        mydatatable3.Dispose()
                        mydataset3.Dispose()
                        If boolhasrecords2 Then
                            ' Rows come back sorted by screen line and then by per-line count, not
                            ' in the order they were tagged, so after Open undo starts from the
                            ' row with the highest line and count.
                            Dim command4 As New OleDb.OleDbCommand("SELECT * FROM tblSAVE_SCREENPLAY_TO_NOVEL WHERE ScreenplayToNovelID = ? ORDER BY TheLineNumber, thelinecount ASC;", connection)
                            command4.Parameters.AddWithValue("?", projectid)
                            Dim dataadapter4 As New OleDb.OleDbDataAdapter
                            dataadapter4.SelectCommand = command4
                            Dim mydataset4 As New DataSet("DaterSet")
                            dataadapter4.Fill(mydataset4, "Screen")
                            Dim mydatatable4 As DataTable = mydataset4.Tables("Screen")
                            For Each drow As System.Data.DataRow In mydatatable4.Rows
                                Dim mydatarow As System.Data.DataRow = mydataset.Tables("ScreenplayToNovel").NewRow
                                mydatarow.Item("LineNumber") = drow.Item("theLineNumber")
                                mydatarow.Item("Type") = drow.Item("theType")
                                ' Text and original come back with "##" turned into apostrophes,
                                ' reversing what SaveFiles wrote.
                                mydatarow.Item("Text") = drow.Item("TheText").replace("##", "'")
                                mydatarow.Item("Character") = drow.Item("TheCharacter")
                                mydatarow.Item("original") = drow.Item("TheOriginal").replace("##", "'")
                                mydatarow.Item("LineCount") = drow.Item("TheLineCount")
                                mydataset.Tables("ScreenplayToNovel").Rows.Add(mydatarow)
                            Next
                            dataadapter4.Dispose()
                            mydatatable4.Dispose()
                            mydataset4.Dispose()
                            command4.Dispose()
                        End If
                        ' Both branches load the whole file as RTF into the editor; project files
                        ' have also had their characters and rows restored above.
                        RichTextBox1.Rtf = My.Computer.FileSystem.ReadAllText(OpenFileDialog1.FileName)
                    Else
                        RichTextBox1.Rtf = My.Computer.FileSystem.ReadAllText(OpenFileDialog1.FileName)
                    End If
                Else
                    ' Reached for any extension other than .rtf; the editor and tables are already
                    ' empty at this point, and saved is still set below.
                    MsgBox("Could not open file.")
                End If
                saved = True
            End If
            connection.Close()
        Catch ex As Exception
            connection.Close()
            MsgBox("Error code 1-006.  Error in Open Tool Strip menu.")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the editor to its RTF file, appends the "{\v 8976" marker with the project id, then
    ''' replaces the project's database rows through SaveFiles, which commits. With no project id it
    ''' first makes one and asks where to save; otherwise it deletes the id's old rows and
    ''' overwrites filename.
    ''' </summary>
    Friend Sub SaveToolStripMenuItem_onclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim connection As New OleDb.OleDbConnection(connString)
        Try
            connection.Open()
            ' The deletes below and the inserts in SaveFiles share this transaction, so a save that
            ' fails leaves the project's stored rows as they were.
            Dim transaction As OleDb.OleDbTransaction = connection.BeginTransaction()
            ' An empty id means a first save or a Save As, so a new id and a new file are needed.
            If projectid.Length < 1 Then
                projectid = RandomString(13, False)
                With SaveFileDialog1
                    .InitialDirectory = Application.StartupPath
                    .DefaultExt = "rtf"
                    .FileName = "Screenplay Project"
                    .Filter = "Rich Text Files (*.rtf)|*.rtf"
                    ' Cancelling restores the empty id so the next Save asks again; nothing has
                    ' been written, and closing the connection drops the unused transaction.
                    If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        projectid = ""
                        connection.Close()
                        Exit Sub
                    End If
                End With
                ' SaveFile writes plain RTF, which is then read back and rewritten with the marker
                ' after it, since Open finds the id only by splitting on that marker.
                RichTextBox1.SaveFile(SaveFileDialog1.FileName)
                'add to end of file:.
                Dim myreader As New System.IO.StreamReader(SaveFileDialog1.FileName)
                Dim myrtfstring As String = myreader.ReadToEnd
                myreader.Dispose()
                myrtfstring = myrtfstring & "{\v 8976" & projectid & "}"
                Dim mywriter As New System.IO.StreamWriter(SaveFileDialog1.FileName)
                filename = SaveFileDialog1.FileName
                mywriter.Write(myrtfstring)
                mywriter.Dispose()
                SaveFiles(connection, transaction)
            Else


                ' The existing rows for this id are deleted inside the transaction and SaveFiles
                ' then inserts the current ones, so the database ends holding the in-memory tags
                ' and characters and none of the earlier ones.
                Dim command3 As New OleDb.OleDbCommand("DELETE * FROM tblSAVE_SCREENPLAY_TO_NOVEL WHERE ScreenplayToNovelID = ?;", connection, transaction)
                command3.Parameters.AddWithValue("?", projectid)
                command3.ExecuteNonQuery()
                command3.Dispose()

                Dim command5 As New OleDb.OleDbCommand("DELETE * FROM tblCHARACTERS WHERE ScreenplayToNovelID = ?;", connection, transaction)
                command5.Parameters.AddWithValue("?", projectid)
                command5.ExecuteNonQuery()
                command5.Dispose()
                ' Overwrites the file opened or last saved for this project.
                RichTextBox1.SaveFile(filename)


                Dim myreader As New System.IO.StreamReader(filename)
                Dim myrtfstring As String = myreader.ReadToEnd
                myreader.Dispose()
                myrtfstring = myrtfstring & "{\v 8976" & projectid & "}"
                Dim mywriter As New System.IO.StreamWriter(filename)
                mywriter.Write(myrtfstring)
                mywriter.Dispose()

                SaveFiles(connection, transaction)
            End If
        Catch ex As Exception
            ' Closing the connection rolls back what the transaction holds.
            connection.Close()
            ' Unlike the other handlers, this one shows the exception's own message.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the characters and tag rows on the caller's open connection and transaction, then
    ''' commits it and closes the connection.
    ''' </summary>
    Private Sub SaveFiles(ByVal connection As OleDb.OleDbConnection, ByVal transaction As OleDb.OleDbTransaction)
        Try
            ProgressBar1.Show()
            ' Step 2 against the Maximum of 200 set at Load fills the bar after 100 inserts; with
            ' more, PerformStep stays at the maximum.
            ProgressBar1.Step = 2
            For i As Integer = 0 To CharacterList.Items.Count - 1
                Dim command3 As New OleDb.OleDbCommand("INSERT INTO tblCHARACTERS (ScreenplayToNovelID,CharacterName) VALUES (?,?);", connection, transaction)
                command3.Parameters.AddWithValue("?", projectid)
                ' Apostrophes are stored as "##" and turned back by Open.
                command3.Parameters.AddWithValue("?", CharacterList.Items(i).replace("'", "##"))
                command3.ExecuteNonQuery()
                command3.Dispose()
                ProgressBar1.PerformStep()
            Next
            ' One INSERT per tag row in table order, each carrying the project id so Open can
            ' select the rows by it.
            For Each dataRow As System.Data.DataRow In mydataTable.Rows
                Dim command6 As New OleDb.OleDbCommand("INSERT INTO tblSAVE_SCREENPLAY_TO_NOVEL (ScreenplayToNovelID, TheType, TheText, TheCharacter, TheOriginal, TheLineNumber,thelinecount) VALUES (?,?,?,?,?,?,?);", connection, transaction)
                command6.Parameters.AddWithValue("?", projectid)
                command6.Parameters.AddWithValue("?", dataRow.Item("type"))
                command6.Parameters.AddWithValue("?", dataRow.Item("text").replace("'", "##"))
                command6.Parameters.AddWithValue("?", dataRow.Item("character").replace("'", "##"))
                command6.Parameters.AddWithValue("?", dataRow.Item("original").replace("'", "##"))
                command6.Parameters.AddWithValue("?", dataRow.Item("LineNumber"))
                command6.Parameters.AddWithValue("?", dataRow.Item("LineCount"))
                command6.ExecuteNonQuery()
                command6.Dispose()
                ProgressBar1.PerformStep()
            Next
            ' The bar is shown full, hidden and reset to 0 so the next save starts from empty.
            With ProgressBar1
                .Value = .Maximum
                .Hide()
                .Value = 0
            End With
            ' The commit comes only after every insert succeeded, and saved is set only after the
            ' commit.
            transaction.Commit()
            connection.Close()
            saved = True
        Catch ex As Exception
            ' Closing the connection rolls back the deletes and inserts of this save.
            connection.Close()
            ProgressBar1.Hide()
            MsgBox("Error code 1-008.  Error in Save file.")
        End Try
    End Sub
    ''' <summary>
    ''' Returns a string of intcount spaces; 0 or a negative count gives an empty string because the
    ''' loop never runs. Example: 3 gives three spaces.
    ''' </summary>
    Private Function replacefunction(ByVal intcount As Integer) As String
        Try
            Dim strstring As String = ""
            For lx As Integer = 1 To intcount
                strstring = strstring + " "
            Next
            replacefunction = strstring
        Catch ex As Exception
            MsgBox("Error code 1-009.  Error in replace function.")
        End Try
    End Function
    ''' <summary>
    ''' Builds size characters, each from a character code of 65 plus 26 times a random fraction,
    ''' and lower-cases the whole result when lowerCase is True. Save calls it with 13 and False for
    ''' a new project id.
    ''' </summary>
    Public Function RandomString(ByVal size As Integer, ByVal lowerCase As Boolean) As String
        Try
            Dim builder As New System.Text.StringBuilder
            Dim _random As New Random
            Dim ch As Char
            Dim i As Integer
            For i = 0 To size - 1
                ch = Convert.ToChar(Convert.ToInt32((26 * _random.NextDouble() + 65)))
                builder.Append(ch)
            Next i
            If lowerCase Then
                Return builder.ToString.ToLower()
            End If
            Return builder.ToString()
        Catch ex As Exception
            MsgBox("Error code 1-010.  Error in Random String.")
        End Try
    End Function
    ''' <summary>
    ''' Drops the last character and removes all double quotes when a line of dialogue ends in a way
    ''' that qualifies: parser.checkdialogue accepts the two characters before the last one, or the
    ''' second-to-last character is a comma; otherwise the result is empty. Example: Hello." (seven
    ''' characters) checks "o."; if accepted, the first six remain and Hello. is returned. Under
    ''' three characters Mid gets a start below 1 and throws, so the catch shows the message and the
    ''' result is Nothing.
    ''' </summary>
    Private Function makedialogue(ByVal strString As String) As String
        Try
            Dim strparentheses As String = ""
            If parser.checkdialogue(Mid(strString, strString.Length - 2, 2)) Then
                strparentheses = Mid(strString, 1, strString.Length - 1)
            End If
            If Mid(strString, strString.Length - 1, 1) = "," Then
                strparentheses = Mid(strString, 1, strString.Length - 1)
            End If
            strparentheses = strparentheses.Replace(Chr(34), "")
            makedialogue = strparentheses
        Catch ex As Exception
            MsgBox("Error code 1-011.  Error in Making Dialogue.")
        End Try
    End Function
    ''' <summary>
    ''' Returns the text of the first selected character in the list, or an empty string when none
    ''' is selected.
    ''' </summary>
    Friend Function getcharacter() As String
        Try
            Dim strStringhere As String = ""
            For i As Integer = 0 To CharacterList.Items.Count - 1
                If CharacterList.GetSelected(i) Then
                    strStringhere = CharacterList.GetItemText(CharacterList.Items(i))
                    Exit For
                End If
            Next
            getcharacter = strStringhere
        Catch ex As Exception
            MsgBox("Error code 1-012. Error in Get Character function.")
        End Try
    End Function
    ''' <summary>
    ''' An unsaved document gets the savefrommain prompt; the close goes ahead whatever the prompt
    ''' sets, since e.Cancel is not touched here.
    ''' </summary>
    Private Sub ScreenplayToNovel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If saved = False Then
                savefrommain.ShowDialog()
            End If
        Catch ex As Exception
            MsgBox("Error code 1-013: Error in form closing.")
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: both table schemas exist before anything can add a row, the progress bar's
    ''' maximum of 200 pairs with SaveFiles' step of 2, Undo and Redo start disabled, and the modal
    ''' ScreenplayOrNovel runs last, once the form is set up; MakeScreenplay later reads its
    ''' bchoice.
    ''' </summary>
    Private Sub ScreenplayToNovel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ComboBox1.Enabled = False
            ComboBox1.Visible = False
            ToolTip1.SetToolTip(MakeDescriptionButton, "Add Description")
            ToolTip1.SetToolTip(openbutton, "Open File")
            ToolTip1.SetToolTip(savebutton, "Save File")
            ToolTip1.SetToolTip(viewreports, "View Reports")
            ToolTip1.SetToolTip(CreateHeader, "Create Header")
            ToolTip1.SetToolTip(createsuper, "Create Super")
            ToolTip1.SetToolTip(MakeScreenplay, "Check / Write Screenplay")
            ToolTip1.SetToolTip(AddCharacterButton, "Add Character")
            ProgressBar1.Hide()
            ProgressBar1.Visible = False
            ProgressBar1.Enabled = False
            ProgressBar1.Maximum = 200
            createcolumns()
            createcolumnsredo()
            ' Owner drawing sends every list item through CharacterList_DrawItem.
            CharacterList.DrawMode = DrawMode.OwnerDrawFixed
            UndoToolStripMenuItem.Enabled = False
            RedoToolStripMenuItem.Enabled = False


            ScreenplayOrNovel.ShowDialog()
        Catch ex As Exception
            MsgBox("Error code 1-014: Error in form loading.")
        End Try
    End Sub
    ''' <summary>
    ''' True only when the default value of the .nts key under HKEY_CLASSES_ROOT is "nts_auto_file";
    ''' a missing key leaves mystring empty and gives False.
    ''' </summary>
    Function checkregnts() As Boolean
        Try
            Dim myanswer As Boolean = False
            Dim mystring As String = ""
            If Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(".nts") Is Nothing Then
            Else
                mystring = My.Computer.Registry.ClassesRoot.OpenSubKey(".nts").GetValue("")
            End If
            If mystring = "nts_auto_file" Then
                myanswer = True
            End If
            checkregnts = myanswer
        Catch ex As Exception
            MsgBox("Error code 1-015: Error in checking files.")
        End Try
    End Function
    ''' <summary>
    ''' Reads the "Vc Code" value under HKEY_CURRENT_USER\VC\Shell\Open and returns CheckCode's
    ''' verdict on it; without the VC key the answer is False. If VC exists but Shell or Open does
    ''' not, the chained OpenSubKey fails, the catch shows its message and the function returns its
    ''' default, False.
    ''' </summary>
    Function checkregkey() As Boolean
        Try
            Dim myanswer As Boolean = False
            If Microsoft.Win32.Registry.CurrentUser.OpenSubKey("VC") Is Nothing Then
            Else
                Dim key1 As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("VC").OpenSubKey("Shell").OpenSubKey("Open")
                Dim strCode As String = key1.GetValue("Vc Code")
                myanswer = CheckCode(strCode)
            End If
            checkregkey = myanswer
        Catch ex As Exception
            MsgBox("Error code 1-016: Error in registry.")
        End Try
    End Function
    ''' <summary>
    ''' Checks the code two characters at a time at positions 1, 3, up to 39, twenty pairs in all,
    ''' passing each to doit in search mode; the loop stops at the first pair found in no table
    ''' searched, and the result is bCheck from the last search. A shorter code yields pairs of
    ''' fewer than two characters, which match no entry.
    ''' </summary>
    Protected Friend Function CheckCode(ByVal strCode As String) As Boolean
        Try
            For current As Integer = 1 To 39 Step 2
                doit(0, Mid(strCode, current, 2), 1)
                If bCheck = False Then
                    Exit For
                End If
            Next
            CheckCode = GetCheck
        Catch ex As Exception
            MsgBox("Error code 1-017: Error in checking codes.")
        End Try
    End Function
    ''' <summary>
    ''' Randomize reseeds from the system timer, and Ceiling of Rnd times 19 gives a whole number
    ''' from 1 to 19, or 0 only if Rnd returns exactly 0; every such value indexes inside the
    ''' 20-entry tables doit picks from.
    ''' </summary>
    Private Function returnnum() As Integer
        Try
            Dim intnum As New Integer
            Randomize()
            intnum = Math.Ceiling((Rnd() * 19))
            returnnum = intnum
        Catch ex As Exception
            MsgBox("Error code 1-018: Error in returning number.")
        End Try
    End Function
    ''' <summary>
    ''' Works on twenty fixed tables of twenty two-character strings and reports through
    ''' intarraynum, strNum and bCheck. iscreate 0 picks a random entry of table intArrayValue via
    ''' returnnum; iscreate 1 searches the tables in turn for theString and stops at the first table
    ''' holding it; iscreate 2 searches only table intArrayValue. An intArrayValue outside 1 to 20
    ''' in modes 0 and 2, or an iscreate other than 0 to 2, leaves the shared state as it was.
    ''' </summary>
    Private Sub doit(ByVal intArrayValue As Integer, ByVal theString As String, ByVal iscreate As Integer)
        Try
            Dim bFound As Boolean = False
            ' AtoZ is table 1 and ArrayN is table N; the modes number them the same way, and
            ' within a table the position 0 to 19 is what intarraynum reports.
            Dim AtoZ() As String = {"8Z", "2O", "P@", "B!", "#8", "CU", "%@", "S)", "^D", "(S", "Z!", "D3", "WP", "45", "MO", "$$", "2_", "*K", "7_", "LZ"}
            Dim Array2() As String = {"F_", "6B", "2F", "F#", "OD", "PS", "P(", "_T", "OI", "I5", "UU", "8Q", "4K", "J2", "EW", "&M", "@S", "O*", "44", "UF"}
            Dim Array3() As String = {"17", "*$", "BZ", "*U", "6Y", "YW", "RT", "MD", "L_", "DT", "SX", "HW", "M4", "ZH", "(5", "YT", "F@", "W!", "3$", "BK"}
            Dim Array4() As String = {"EF", "QG", "BZ", "5Z", "$E", "J6", "VR", "H7", "*Z", "E!", "TW", "XK", "QF", "2I", "*F", "VO", "^!", "O6", "ME", "CQ"}
            Dim Array5() As String = {"@P", "LX", "MQ", "CX", "K^", "2!", "*Q", "ZE", "4U", ")G", "*4", "RH", "XK", "_G", "CR", "1*", "ZT", "%$", "68", "_Q"}
            Dim Array6() As String = {"XU", "7I", "UZ", "#Z", "UY", "L4", "X6", "&S", "PO", "HZ", "K2", "R^", "XJ", "79", "4@", "I#", "J)", "DD", "@S", "WG"}
            Dim Array7() As String = {"GI", "D8", "Z1", "KW", "9!", "T&", "9E", "48", "BU", "TO", "_#", "7U", "9O", "RV", "(G", "5R", "FJ", "EV", ")Z", "X)"}
            Dim Array8() As String = {"KS", "TO", "YH", "Y)", "1*", "5V", "7D", "!7", "XH", "KQ", "@D", "Y!", "#Q", ")#", "6&", "^U", "G(", "#7", "TB", "II"}
            Dim Array9() As String = {"YT", "FO", "5%", "XJ", "&S", "Q!", "KV", "L^", "3S", "T%", "2*", "YQ", "^M", "MI", "RB", "9$", "O7", "T#", "9V", "EU"}
            Dim Array10() As String = {"Q8", "P#", "H3", ")L", "(G", "_4", "3&", "2L", "%E", "V!", "LS", "TZ", "M2", "KE", "&F", "5&", "L(", "%V", "X!", "$S"}
            Dim Array11() As String = {"JQ", "UH", "4F", "K7", "YJ", "_W", "BU", "O!", "&$", "IF", "BH", "SJ", "_^", "29", "HM", "C$", "@@", "QV", "1#", "1J"}
            Dim Array12() As String = {"KS", "2R", "ZU", "2D", "1K", ")(", "_$", "U#", "_M", "I7", "BQ", "7F", "FO", "T1", "PP", "#P", "ST", "%U", "85", "T("}
            Dim Array13() As String = {"5Y", "K2", "9W", "&O", "6&", "OS", "BO", "_!", "23", "MY", "@%", "FZ", "UE", "V7", "XT", "(_", "3Z", "4E", "JO", "BH"}
            Dim Array14() As String = {"U1", "1@", "CT", "DP", "3Y", "3Q", "*!", "2U", "9I", "DL", "!(", "R7", "@C", "@X", "K3", "&(", "5B", "6)", "B(", "EO"}
            Dim Array15() As String = {"2#", "CD", "1P", "UY", "9V", "QE", "T2", "!2", "5#", "U#", "87", "9J", "@E", "L(", "$K", "JL", "*M", "M8", "6@", "!P"}
            Dim Array16() As String = {"$8", "&K", "R1", "RJ", "24", "HD", "4$", "5U", "JX", ")!", "SX", "16", "C5", "&Q", "GU", "!R", "U9", "V8", "YI", "OE"}
            Dim Array17() As String = {"_O", "4P", "%Q", "@I", "PE", "XV", "3C", "QG", "Q!", "4)", "$1", "3J", "&Q", "33", "!8", "7!", "M1", "Y1", "OU", "R)"}
            Dim Array18() As String = {"Y2", "WC", "SH", "5H", "JS", "F4", "7V", "UQ", "7K", "C^", "CW", "9!", "$K", "W^", "$U", "WR", "L#", "ZZ", "4E", "8M"}
            Dim Array19() As String = {"DO", ")Q", "5R", "SQ", "KK", "U4", "L7", "23", "EC", "HL", "T2", "O$", "&Z", "TB", "MI", "5_", "PL", "^G", "23", "37"}
            Dim Array20() As String = {"%F", "T$", "M6", "T$", "V$", "K9", "&K", "_)", "^Z", "5W", "H5", "3%", "SD", "YD", "SV", "P)", "B5", "4Z", "C8", "P_"}
            Select Case iscreate
                ' Random pick: intarraynum gets the index and strNum the entry at it.
                Case 0
                    Select Case intArrayValue
                        Case 1
                            intarraynum = returnnum()
                            strNum = AtoZ(intarraynum)
                        Case 2
                            intarraynum = returnnum()
                            strNum = Array2(intarraynum)
                        Case 3
                            intarraynum = returnnum()
                            strNum = Array3(intarraynum)
                        Case 4
                            intarraynum = returnnum()
                            strNum = Array4(intarraynum)
                        Case 5
                            intarraynum = returnnum()
                            strNum = Array5(intarraynum)
                        Case 6
                            intarraynum = returnnum()
                            strNum = Array6(intarraynum)
                        Case 7
                            intarraynum = returnnum()
                            strNum = Array7(intarraynum)
                        Case 8
                            intarraynum = returnnum()
                            strNum = Array8(intarraynum)
                        Case 9
                            intarraynum = returnnum()
                            strNum = Array9(intarraynum)
                        Case 10
                            intarraynum = returnnum()
                            strNum = Array10(intarraynum)
                        Case 11
                            intarraynum = returnnum()
                            strNum = Array11(intarraynum)
                        Case 12
                            intarraynum = returnnum()
                            strNum = Array12(intarraynum)
                        Case 13
                            intarraynum = returnnum()
                            strNum = Array13(intarraynum)
                        Case 14
                            intarraynum = returnnum()
                            strNum = Array14(intarraynum)
                        Case 15
                            intarraynum = returnnum()
                            strNum = Array15(intarraynum)
                        Case 16
                            intarraynum = returnnum()
                            strNum = Array16(intarraynum)
                        Case 17
                            intarraynum = returnnum()
                            strNum = Array17(intarraynum)
                        Case 18
                            intarraynum = returnnum()
                            strNum = Array18(intarraynum)
                        Case 19
                            intarraynum = returnnum()
                            strNum = Array19(intarraynum)
                        Case 20
                            intarraynum = returnnum()
                            strNum = Array20(intarraynum)
                    End Select
                Case 1
                    ' bFound starts False on each call and ends the outer loop at the first table
                    ' containing theString, so when a string occurs in more than one table, the
                    ' earliest table searched decides intarraynum.
                    For c As Integer = 1 To 19 'column  3 letters
                        Select Case c
                            Case 1
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = AtoZ(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 2
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array2(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 3
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array3(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 4
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array4(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 5
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array5(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 6
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array6(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 7
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array7(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 8
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array8(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 9
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array9(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 10
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array10(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 11
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array11(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 12
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array12(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 13
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array13(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 14
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array14(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 15
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array15(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 16
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array16(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 17
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array17(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 18
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array18(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 19
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array19(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            Case 20
                                For cr As Integer = 0 To 19 'row         z is 19
                                    If theString = Array20(cr) Then
                                        intarraynum = cr
                                        strNum = ""
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                        End Select
                        If bFound = True Then
                            Exit For
                        End If
                    Next
                    ' bCheck is written once, after the search, so it is False whenever no table
                    ' searched held theString.
                    bCheck = bFound
                Case 2
                    ' Here bCheck is written on every comparison: True with a stop on a match,
                    ' otherwise False, so it ends False when all twenty entries of the chosen
                    ' table differ.
                    Select Case intArrayValue
                        Case 1
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = AtoZ(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else
                                    bCheck = False
                                End If
                            Next

                        Case 2
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array2(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 3
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array3(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 4
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array4(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 5
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array5(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 6
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array6(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 7
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array7(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 8
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array8(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 9
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array9(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 10
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array10(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 11
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array11(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 12
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array12(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 13
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array13(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 14
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array14(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 15
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array15(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 16
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array16(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 17
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array17(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 18
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array18(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 19
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array19(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                        Case 20
                            For cr As Integer = 0 To 19 'row         z is 19
                                If theString = Array20(cr) Then
                                    intarraynum = cr
                                    strNum = ""
                                    bCheck = True
                                    Exit For
                                Else

                                    bCheck = False
                                End If
                            Next

                    End Select
            End Select
        Catch ex As Exception
            MsgBox("Error code 1-019: Error in numbers function.")
        End Try
    End Sub
    ''' <summary>
    ''' These three read-only properties return doit's shared results as Object; CheckCode converts
    ''' GetCheck's value into its Boolean result.
    ''' </summary>
    Private ReadOnly Property GetString() As Object
        Get
            Return strNum
        End Get
    End Property
    Private ReadOnly Property GetNumber() As Object 'integer
        Get
            Return intarraynum
        End Get
    End Property
    Private ReadOnly Property GetCheck() As Object 'integer
        Get
            Return bCheck
        End Get
    End Property
    ''' <summary>
    ''' Colours the first case-insensitive occurrence of texttohighlight at or after the start of
    ''' screen line intplace with the named background colour, scrolls it into view and clears the
    ''' selection; no match changes nothing. intplace must be an existing line: past the last line
    ''' the start index is -1, InStr gets 0 and throws, and the catch shows the message.
    ''' </summary>
    Friend Sub highlighttext(ByVal texttohighlight As String, ByVal intplace As Integer, ByVal strcolor As String)
        Try
            Dim current As Integer = 0
            ' GetFirstCharIndexFromLine is 0-based and InStr is 1-based, so +1 starts the search at
            ' the first character of the line, line 0 included.
            current = InStr(RichTextBox1.GetFirstCharIndexFromLine(intplace) + 1, RichTextBox1.Text, texttohighlight, CompareMethod.Text)
            If current > 0 Then
                With RichTextBox1
                    .Focus()
                    ' current is 1-based, so current - 1 is the 0-based start; a match at position
                    ' 11 selects from index 10.
                    .Select(current - 1, texttohighlight.Length)
                    ' Color.FromName takes the colour names undo and redo pass, such as "white",
                    ' "LightGreen" or "Orange".
                    .SelectionBackColor = Color.FromName(strcolor)
                    .ScrollToCaret()
                    .DeselectAll()
                End With
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Error code 1-020: Highlight function.")
        End Try
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim myline As Integer = 0
        For Each drow As System.Data.DataRow In myComboTable.Rows
            If drow.Item("ComboCount") = ComboBox1.SelectedIndex Then
                myline = drow.Item("LineNumber")
                Exit For
            End If
        Next

        highlighttext("", myline - 20, "LightGreen")
    End Sub
    ''' <summary>
    ''' Creates the LineNumber, ComboCount and Text columns of the COMBO table and attaches it to
    ''' myComboDataSet; it has to run once before createcomboitems.
    ''' </summary>
    Private Sub createcombodataset()
        myComboDataSet.Tables.Add(myComboTable)
        Dim column12 As System.Data.DataColumn = New System.Data.DataColumn("LineNumber") 'int
        column12.DataType = GetType(Int32)
        Dim column23 As System.Data.DataColumn = New System.Data.DataColumn("ComboCount")  'int
        column23.DataType = GetType(Int32)
        Dim column3 As System.Data.DataColumn = New System.Data.DataColumn("Text")    'string
        column3.DataType = GetType(String)
        With myComboTable
            .Columns.Add(column12)
            .Columns.Add(column23)
            .Columns.Add(column3)
        End With
    End Sub
    ''' <summary>
    ''' Adds one combo row and one ComboBox1 item per HEADER row, in tag-table order. combocount and
    ''' the item list grow together, so ComboCount equals the item's index as long as both started
    ''' empty together, which the selection handler's lookup needs.
    ''' </summary>
    Private Sub createcomboitems()
        For Each drow As System.Data.DataRow In mydataTable.Rows
            If drow.Item("Type") = "HEADER" Then
                Dim mynewdatarow As System.Data.DataRow = myComboDataSet.Tables("COMBO").NewRow
                mynewdatarow.Item("LineNumber") = drow.Item("LineNumber")
                mynewdatarow.Item("ComboCount") = combocount
                mynewdatarow.Item("Text") = drow.Item("Text")
                combocount = combocount + 1
                myComboDataSet.Tables("COMBO").Rows.Add(mynewdatarow)
                ComboBox1.Items.Add(drow.Item("Text"))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Selects the remembered clicked line to test whether it holds text; only an empty line,
    ''' length 0 as after Enter, goes on to countlinetags and the transition_out dialog, and the
    ''' selection is cleared either way.
    ''' </summary>
    Private Sub trans_out_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If RichTextBox1.CanSelect Then
            RichTextBox1.Select(clickedlinestart, clickedlinelength)
            If RichTextBox1.SelectedText.Length > 0 Then
                RichTextBox1.DeselectAll()
                MsgBox("Please create new line to insert transition out.")
            Else
                RichTextBox1.DeselectAll()
                countlinetags()
                transition_out.ShowDialog()
            End If
        End If
    End Sub
    Private Sub richtextbox1_focused(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.GotFocus
        ' Any focus, even without an edit, marks the document unsaved.
        saved = False
    End Sub
    Private Sub openbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openbutton.Click
        ' The toolbar buttons reuse the menu handlers, passing on their own sender and arguments.
        OpenToolStripMenuItem_onclick(sender, e)
    End Sub
    Private Sub savebutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savebutton.Click
        SaveToolStripMenuItem_onclick(sender, e)
    End Sub
    Private Sub characterlist_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CharacterList.Click
        ' Both a selected character and selected dialogue text are needed, and a selection over
        ' 2000 characters is refused before countlinetags runs and Dialogue opens.
        If CharacterList.SelectedItem = "" Or RichTextBox1.SelectionLength = 0 Then
            MsgBox("Please choose and character and dialogue to add.")
        Else
            If RichTextBox1.SelectedText.Length > 2000 Then
                MsgBox("Please select less than 2000 characters of dialogue.")
                Exit Sub
            End If
            countlinetags()
            Dialogue.ShowDialog()
        End If
    End Sub
    Private Sub richtextbox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RichTextBox1.KeyPress
        ' Typing a letter or digit starts a new edit: the redo rows are dropped, and undocount
        ' takes the current row count so undo can't remove rows made before this edit. Other
        ' characters, such as spaces and punctuation, leave undo and redo as they were.
        If Char.IsLetterOrDigit(e.KeyChar) Then
            mydatasetredo.Clear()
            mydatatableredo.Clear()
            undocount = mydataTable.Rows.Count
            UndoToolStripMenuItem.Enabled = False
            RedoToolStripMenuItem.Enabled = False
        End If
    End Sub
    Private Sub richtextbox1_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown
        ' Delete and Backspace end the undo and redo history just as typing a letter or digit
        ' does.
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            mydatasetredo.Clear()
            mydatatableredo.Clear()
            UndoToolStripMenuItem.Enabled = False
            undocount = mydataTable.Rows.Count
            RedoToolStripMenuItem.Enabled = False
        End If
        If e.KeyCode = Keys.Enter Then
            clickedlinelength = 0
        End If
    End Sub
    Private Sub AddCharacterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddCharacterButton.Click
        If RichTextBox1.SelectedText.Length < 1 Then
            MsgBox("Please choose a character.")
        Else
            ' The upper-cased selection is added with no duplicate check, so the same name added
            ' twice gives two list entries and two saved rows.
            CharacterList.Items.Add(UCase(RichTextBox1.SelectedText))
            RichTextBox1.DeselectAll()
        End If
    End Sub
    Private Sub MakeDescriptionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeDescriptionButton.Click
        ' Descriptions need from 1 to 1000 selected characters before countlinetags runs and the
        ' Description dialog opens.
        If RichTextBox1.SelectedText.Length > 1000 Then
            MsgBox("Please select less than 1000 characters of description.")
            Exit Sub
        End If
        If RichTextBox1.SelectedText.Length < 1 Then
            MsgBox("Please select text to include in your description.")
            Exit Sub
        End If
        countlinetags()
        Description.ShowDialog()
    End Sub
    Private Sub MakeScreenplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeScreenplay.Click
        If saved = False Then 'find out of modified.
            save.ShowDialog()
        End If
        ' The prompt leaves saved = True after Save or Not now, and the draft follows.
        If saved = True Then
            ' bchoice False opens Style and True opens Novel.
            If Not ScreenplayOrNovel.bchoice Then
                Style.ShowDialog()
            Else
                Novel.ShowDialog()
            End If
        End If
    End Sub
    Private Sub richtextbox1_mousedown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseDown
        Dim s As RichTextBox = sender 'set sender to myobject
        Dim charIndex As Integer = s.GetCharIndexFromPosition(e.Location) 'find char index from location
        Dim line As Integer = s.GetLineFromCharIndex(charIndex) 'find line from char inddex
        Dim startIndex As Integer = s.GetFirstCharIndexFromLine(line) 'find char index of start of line
        Dim endIndex As Integer = s.GetFirstCharIndexFromLine(line + 1) - 1 ' find char index of nex line and minus one
        clickedlinestart = startIndex
        clickedlinelength = endIndex - startIndex
    End Sub
    ''' <summary>
    ''' Same empty-line test as trans_out_Click, leading to the CreateHeader dialog.
    ''' </summary>
    Private Sub CreateChapter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If RichTextBox1.CanSelect Then
            RichTextBox1.Select(clickedlinestart, clickedlinelength)
            If RichTextBox1.SelectedText.Length > 0 Then
                RichTextBox1.DeselectAll()
                MsgBox("Please create new line to insert header.")
            Else
                RichTextBox1.DeselectAll()
                countlinetags()
                My.Forms.CreateHeader.ShowDialog()
            End If
        End If
    End Sub
    Private Sub countlinetags()
        Dim intlinecount As Integer = 0
        For Each drow As System.Data.DataRow In mydataTable.Rows
            If drow.Item("LineNumber") = RichTextBox1.GetLineFromCharIndex(RichTextBox1.GetFirstCharIndexOfCurrentLine) Then
                intlinecount = intlinecount + 1
            End If
        Next
        Me.intLineCount = intlinecount + 1
    End Sub
    ''' <summary>
    ''' Sets intLineCount before the modal super dialog opens.
    ''' </summary>
    Private Sub createsuper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles createsuper.Click
        countlinetags()
        My.Forms.createsuper.ShowDialog()
    End Sub
    Private Sub ReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportToolStripMenuItem.Click
        ' The report opens only if the savebeforreport prompt leaves saved True.
        If saved = False Then
            savebeforreport.ShowDialog()
        End If
        If saved = True Then
            report.ShowDialog()
        End If
    End Sub
    Private Sub CharacterReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CharacterReportToolStripMenuItem.Click
        ' Same gate as the report menu, with its own prompt form.
        If saved = False Then
            savebeforecharacterreport.ShowDialog()
        End If
        If saved = True Then
            CharacterReport.ShowDialog()
        End If
    End Sub
    Private Sub viewreports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles viewreports.Click
        ' Opens viewreport with no save check.
        viewreport.ShowDialog()
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        'check if saved
        If saved = False Then
            savefrommain.ShowDialog()
        End If
        ' If the prompt leaves saved False the form stays open; otherwise Me.Close raises
        ' FormClosing, which skips its prompt because saved is already True.
        If saved = True Then
            Me.Close()
        End If
    End Sub
    Private Sub CreateHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateHeader.Click
        countlinetags()
        ' INT_EXT's selection on the default CreateHeader instance is cleared before each showing,
        ' so the dialog opens with nothing chosen there.
        My.Forms.CreateHeader.INT_EXT.ClearSelected()
        My.Forms.CreateHeader.ShowDialog()
    End Sub
    Private Sub trans_out_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trans_out.Click
        countlinetags()
        transition_out.ShowDialog()
    End Sub
    ''' <summary>
    ''' Paints each character item: light blue behind a selected item, white otherwise, then the
    ''' text in the item's fore colour. e.Index is -1 when there is no item to draw, so only the
    ''' background and focus frame appear.
    ''' </summary>
    Private Sub CharacterList_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles CharacterList.DrawItem
        e.DrawBackground()
        If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
            e.Graphics.FillRectangle(Brushes.LightBlue, e.Bounds)
        Else
            e.Graphics.FillRectangle(Brushes.White, e.Bounds)
        End If
        Using brush As SolidBrush = New SolidBrush(e.ForeColor)
            If (e.Index > -1) Then
                e.Graphics.DrawString(CharacterList.GetItemText(CharacterList.Items(e.Index)), e.Font, brush, e.Bounds)
            End If
        End Using
        e.DrawFocusRectangle()
    End Sub
    Private Sub characterlist_keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CharacterList.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' The number of selected items is read once, and each pass removes whichever item is
            ' SelectedIndex at that moment.
            For s As Integer = 0 To CharacterList.SelectedIndices.Count - 1
                CharacterList.Items.RemoveAt(CharacterList.SelectedIndex)
                CharacterList.Refresh()
            Next
        End If
    End Sub
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        If RichTextBox1.SelectedText <> "" Then
            RichTextBox1.Copy()
        End If
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' Cut resets undo and redo as typing does, and only when something is selected; Copy and
        ' Paste leave them as they are.
        If RichTextBox1.SelectedText <> "" Then
            mydatasetredo.Clear()
            mydatatableredo.Clear()
            UndoToolStripMenuItem.Enabled = False
            undocount = mydataTable.Rows.Count
            RedoToolStripMenuItem.Enabled = False
            RichTextBox1.Cut()
        End If
    End Sub
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        If Clipboard.ContainsText Then
            RichTextBox1.Paste()
        End If
    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' Emptying the id sends Save down its new-project path with a new id, a file dialog and
        ' fresh rows, while rows stored under the old id stay in the database.
        projectid = ""
        SaveToolStripMenuItem_onclick(sender, e)
    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        ' An unsaved document goes to savefrommain first, and is cleared once it leaves saved = True.
        If saved = False Then
            savefrommain.ShowDialog()
        End If
        If saved = True Then
            RichTextBox1.Clear()
            mydataset.Clear()
            mydatasetredo.Clear()
            mydataTable.Clear()
            mydatatableredo.Clear()
            projectid = ""
        End If
    End Sub
End Class
