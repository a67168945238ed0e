''' <summary>
''' Chooses a report. Each choice takes the View menu item's path, save check included.
''' </summary>
Public Class viewreport
    Private Sub go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles go.Click
        Try
            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                MsgBox("Please choose a report to view.")
            Else
                Me.Close()
                If RadioButton1.Checked = True Then
                    My.Forms.ScreenplayToNovel.ReportToolStripMenuItem.PerformClick()
                Else
                    My.Forms.ScreenplayToNovel.CharacterReportToolStripMenuItem.PerformClick()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error code 8-001: Error in viewing reports.")
        End Try
    End Sub
End Class
