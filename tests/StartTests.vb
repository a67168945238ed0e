''' <summary>
''' Checks what startup sets up for each first-dialog choice. Both tag tables get the same six
''' columns, and ScreenplayOrNovel.bchoice is set True for a novel. A novel shows the header, super
''' and transition buttons at fixed toolbar points, while a screenplay hides them and moves
''' AddCharacterButton.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartBuildsTheTagTablesAndPlacesTheToolsForTheChosenForm()
        Ui.Run(Sub()
                   Dim main = Ui.Start(True)
                   Dim columns = {"LineNumber", "Type", "Text", "Character", "Original", "LineCount"}
                   Assert.Equal(columns, main.mydataTable.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
                   Assert.Equal(columns, main.mydatatableredo.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
                   ' ScreenplayOrNovel is read through its My.Forms default instance, which Ui.Run
                   ' makes new for each run.
                   Assert.True(Ui.Forms.ScreenplayOrNovel.bchoice)
                   Assert.True(main.CreateHeader.Visible And main.createsuper.Visible And main.trans_out.Visible)
                   Assert.Equal({New Point(88, 28), New Point(126, 28), New Point(228, 28)}, {main.CreateHeader.Location, main.createsuper.Location, main.trans_out.Location})
                   Assert.True(main.Enabled)
               End Sub)
        Ui.Run(Sub()
                   Dim main = Ui.Start(False)
                   Assert.False(Ui.Forms.ScreenplayOrNovel.bchoice)
                   ' With the three buttons hidden, AddCharacterButton moves to 245,28.
                   Assert.False(main.CreateHeader.Visible Or main.createsuper.Visible Or main.trans_out.Visible)
                   Assert.Equal(New Point(245, 28), main.AddCharacterButton.Location)
                   Assert.True(main.Enabled)
               End Sub)
    End Sub
End Class
