''' <summary>
''' Lets the user pick a conversion direction and then reconfigures the main ScreenplayToNovel form
''' and its companion forms to match. go_Click records the choice in the public bchoice field (False
''' for the first radio button, True for the second), repositions the main form's toolbar buttons,
''' shows or hides the header, super and transition controls, and retitles the other forms. It then
''' hides itself and re-enables the main form. The two CheckedChanged handlers keep the radio
''' buttons mutually exclusive. Closing this chooser also closes the main form.
''' </summary>
Public Class ScreenplayOrNovel
    ''' <summary>
    ''' Public so other forms can read the chosen mode: False means screenplay to novel and True
    ''' means novel to screenplay, matching the titles set below.
    ''' </summary>
    Public bchoice As Boolean
    Private Sub go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles go.Click
        Try
            ' With neither option checked, only the message appears. The chooser stays visible,
            ' and the main form is not re-enabled, because that step sits inside the Else.
            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                MsgBox("Please choose a report to view.")
            Else
                If RadioButton1.Checked = True Then
                    bchoice = False
                    ' The four remaining buttons are packed at x 90, 131, 171 and 245 on row y 28
                    ' to fill the gaps left by the three hidden controls.
                    My.Forms.ScreenplayToNovel.MakeDescriptionButton.Location = New Point(90, 28)
                    My.Forms.ScreenplayToNovel.viewreports.Location = New Point(131, 28)
                    My.Forms.ScreenplayToNovel.MakeScreenplay.Location = New Point(171, 28)
                    My.Forms.ScreenplayToNovel.AddCharacterButton.Location = New Point(245, 28)
                    My.Forms.ScreenplayToNovel.CreateHeader.Enabled = False
                    My.Forms.ScreenplayToNovel.CreateHeader.Visible = False
                    My.Forms.ScreenplayToNovel.createsuper.Enabled = False
                    My.Forms.ScreenplayToNovel.createsuper.Visible = False
                    My.Forms.ScreenplayToNovel.trans_out.Enabled = False
                    My.Forms.ScreenplayToNovel.trans_out.Visible = False
                    ' Only four forms are retitled, since the header, super and transition forms
                    ' have no visible button in this mode.
                    My.Forms.Description.Text = "Screenplay To Novel - Description"
                    My.Forms.viewreport.Text = "Screenplay To Novel - View Reports"
                    My.Forms.Novel.Text = "Screenplay To Novel - Make Novel"
                    My.Forms.Dialogue.Text = "Screenplay To Novel - Create Dialogue"
                    Me.Hide()
                Else
                    If RadioButton2.Checked = True Then
                        bchoice = True
                        ' The seven buttons interleave on row y 28: header 88, super 126,
                        ' description 188, transition 228, reports 268, screenplay 307 and
                        ' character 380.
                        My.Forms.ScreenplayToNovel.MakeDescriptionButton.Location = New Point(188, 28)
                        My.Forms.ScreenplayToNovel.viewreports.Location = New Point(268, 28)
                        My.Forms.ScreenplayToNovel.MakeScreenplay.Location = New Point(307, 28)
                        My.Forms.ScreenplayToNovel.AddCharacterButton.Location = New Point(380, 28)
                        My.Forms.ScreenplayToNovel.CreateHeader.Location = New Point(88, 28)
                        My.Forms.ScreenplayToNovel.createsuper.Location = New Point(126, 28)
                        My.Forms.ScreenplayToNovel.trans_out.Location = New Point(228, 28)
                        My.Forms.Description.Text = "Novel To Screenplay - Description"
                        My.Forms.viewreport.Text = "Novel To Screenplay - View Reports"
                        My.Forms.CreateHeader.Text = "Novel To Screenplay - Create Header"
                        My.Forms.createsuper.Text = "Novel To Screenplay - Create Super"
                        My.Forms.transition_out.Text = "Novel To Screenplay - Transition Out"
                        My.Forms.Novel.Text = "Novel To Screenplay - Create Screenplay"
                        My.Forms.Dialogue.Text = "Novel To Screenplay - Create Dialogue"
                        Me.Hide()
                    End If
                End If
                ' Under Mono, a dialog that ends with Hide leaves the forms it disabled disabled.
                My.Forms.ScreenplayToNovel.Enabled = True
            End If
        Catch ex As Exception
            ' Any exception from the layout or title assignments lands here. If it happens before
            ' Hide, the chooser stays on screen.
            MsgBox("Error code 9-001: Error in saving information.")
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking the other button fires its handler, but that handler does nothing for an
    ''' unchecked button, so the calls don't loop.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            RadioButton2.Checked = False
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            RadioButton1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Hide in go_Click does not raise FormClosed, so only a real close of the chooser also closes
    ''' the main form.
    ''' </summary>
    Private Sub ScreenplayOrNovel_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        My.Forms.ScreenplayToNovel.Close()
    End Sub
End Class
