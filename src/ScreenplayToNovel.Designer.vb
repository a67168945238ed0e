<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScreenplayToNovel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScreenplayToNovel))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CharacterReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutNovelToScreenplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeDescriptionButton = New System.Windows.Forms.Button()
        Me.CharacterList = New System.Windows.Forms.ListBox()
        Me.AddCharacterButton = New System.Windows.Forms.Button()
        Me.MakeScreenplay = New System.Windows.Forms.Button()
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.viewreports = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.openbutton = New System.Windows.Forms.Button()
        Me.savebutton = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.CreateHeader = New System.Windows.Forms.Button()
        Me.trans_out = New System.Windows.Forms.Button()
        Me.createsuper = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.HideSelection = False
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 68)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(764, 462)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(999, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.CloseToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.OpenToolStripMenuItem.Text = "Open Project"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.RedoToolStripMenuItem.Text = "Redo"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportToolStripMenuItem, Me.CharacterReportToolStripMenuItem, Me.AboutNovelToScreenplayToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'ReportToolStripMenuItem
        '
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ReportToolStripMenuItem.Text = "Report"
        '
        'CharacterReportToolStripMenuItem
        '
        Me.CharacterReportToolStripMenuItem.Name = "CharacterReportToolStripMenuItem"
        Me.CharacterReportToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.CharacterReportToolStripMenuItem.Text = "Character Report"
        '
        'AboutNovelToScreenplayToolStripMenuItem
        '
        Me.AboutNovelToScreenplayToolStripMenuItem.Name = "AboutNovelToScreenplayToolStripMenuItem"
        Me.AboutNovelToScreenplayToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.AboutNovelToScreenplayToolStripMenuItem.Text = "About Screenplay To Novel"
        '
        'MakeDescriptionButton
        '
        Me.MakeDescriptionButton.AutoSize = True
        Me.MakeDescriptionButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MakeDescriptionButton.ForeColor = System.Drawing.Color.Blue
        Me.MakeDescriptionButton.Image = CType(resources.GetObject("MakeDescriptionButton.Image"), System.Drawing.Image)
        Me.MakeDescriptionButton.Location = New System.Drawing.Point(90, 28)
        Me.MakeDescriptionButton.Name = "MakeDescriptionButton"
        Me.MakeDescriptionButton.Size = New System.Drawing.Size(37, 37)
        Me.MakeDescriptionButton.TabIndex = 3
        Me.MakeDescriptionButton.UseVisualStyleBackColor = False
        '
        'CharacterList
        '
        Me.CharacterList.Dock = System.Windows.Forms.DockStyle.Right
        Me.CharacterList.FormattingEnabled = True
        Me.CharacterList.Location = New System.Drawing.Point(782, 24)
        Me.CharacterList.Name = "CharacterList"
        Me.CharacterList.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CharacterList.Size = New System.Drawing.Size(217, 518)
        Me.CharacterList.TabIndex = 4
        '
        'AddCharacterButton
        '
        Me.AddCharacterButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddCharacterButton.ForeColor = System.Drawing.Color.LightSeaGreen
        Me.AddCharacterButton.Image = CType(resources.GetObject("AddCharacterButton.Image"), System.Drawing.Image)
        Me.AddCharacterButton.Location = New System.Drawing.Point(245, 28)
        Me.AddCharacterButton.Name = "AddCharacterButton"
        Me.AddCharacterButton.Size = New System.Drawing.Size(36, 36)
        Me.AddCharacterButton.TabIndex = 5
        Me.AddCharacterButton.UseVisualStyleBackColor = True
        '
        'MakeScreenplay
        '
        Me.MakeScreenplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MakeScreenplay.ForeColor = System.Drawing.Color.DarkGreen
        Me.MakeScreenplay.Image = CType(resources.GetObject("MakeScreenplay.Image"), System.Drawing.Image)
        Me.MakeScreenplay.Location = New System.Drawing.Point(171, 28)
        Me.MakeScreenplay.Name = "MakeScreenplay"
        Me.MakeScreenplay.Size = New System.Drawing.Size(70, 36)
        Me.MakeScreenplay.TabIndex = 6
        Me.MakeScreenplay.UseVisualStyleBackColor = True
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(355, 229)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(284, 65)
        Me.ProgressBar1.TabIndex = 10
        '
        'viewreports
        '
        Me.viewreports.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.viewreports.ForeColor = System.Drawing.Color.Maroon
        Me.viewreports.Image = CType(resources.GetObject("viewreports.Image"), System.Drawing.Image)
        Me.viewreports.Location = New System.Drawing.Point(131, 28)
        Me.viewreports.Name = "viewreports"
        Me.viewreports.Size = New System.Drawing.Size(36, 36)
        Me.viewreports.TabIndex = 11
        Me.viewreports.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 300
        '
        'openbutton
        '
        Me.openbutton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.openbutton.ForeColor = System.Drawing.Color.Blue
        Me.openbutton.Image = CType(resources.GetObject("openbutton.Image"), System.Drawing.Image)
        Me.openbutton.Location = New System.Drawing.Point(51, 28)
        Me.openbutton.Name = "openbutton"
        Me.openbutton.Size = New System.Drawing.Size(36, 36)
        Me.openbutton.TabIndex = 12
        Me.openbutton.UseVisualStyleBackColor = True
        '
        'savebutton
        '
        Me.savebutton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.savebutton.ForeColor = System.Drawing.Color.Blue
        Me.savebutton.Image = CType(resources.GetObject("savebutton.Image"), System.Drawing.Image)
        Me.savebutton.Location = New System.Drawing.Point(12, 28)
        Me.savebutton.Name = "savebutton"
        Me.savebutton.Size = New System.Drawing.Size(36, 36)
        Me.savebutton.TabIndex = 13
        Me.savebutton.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(422, 83)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(354, 21)
        Me.ComboBox1.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(677, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Character List ->>"
        '
        'CreateHeader
        '
        Me.CreateHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreateHeader.Image = CType(resources.GetObject("CreateHeader.Image"), System.Drawing.Image)
        Me.CreateHeader.Location = New System.Drawing.Point(287, 28)
        Me.CreateHeader.Name = "CreateHeader"
        Me.CreateHeader.Size = New System.Drawing.Size(36, 36)
        Me.CreateHeader.TabIndex = 17
        Me.CreateHeader.UseVisualStyleBackColor = True
        '
        'trans_out
        '
        Me.trans_out.AutoSize = True
        Me.trans_out.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trans_out.ForeColor = System.Drawing.Color.Blue
        Me.trans_out.Image = CType(resources.GetObject("trans_out.Image"), System.Drawing.Image)
        Me.trans_out.Location = New System.Drawing.Point(329, 28)
        Me.trans_out.Name = "trans_out"
        Me.trans_out.Size = New System.Drawing.Size(37, 37)
        Me.trans_out.TabIndex = 18
        Me.trans_out.UseVisualStyleBackColor = False
        '
        'createsuper
        '
        Me.createsuper.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.createsuper.Image = CType(resources.GetObject("createsuper.Image"), System.Drawing.Image)
        Me.createsuper.Location = New System.Drawing.Point(372, 28)
        Me.createsuper.Name = "createsuper"
        Me.createsuper.Size = New System.Drawing.Size(60, 37)
        Me.createsuper.TabIndex = 19
        Me.createsuper.UseVisualStyleBackColor = True
        '
        'ScreenplayToNovel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(999, 542)
        Me.Controls.Add(Me.createsuper)
        Me.Controls.Add(Me.trans_out)
        Me.Controls.Add(Me.CreateHeader)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.savebutton)
        Me.Controls.Add(Me.openbutton)
        Me.Controls.Add(Me.viewreports)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.MakeScreenplay)
        Me.Controls.Add(Me.AddCharacterButton)
        Me.Controls.Add(Me.CharacterList)
        Me.Controls.Add(Me.MakeDescriptionButton)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "ScreenplayToNovel"
        Me.Text = "Screenplay To Novel"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutNovelToScreenplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MakeDescriptionButton As System.Windows.Forms.Button
    Friend WithEvents CharacterList As System.Windows.Forms.ListBox
    Friend WithEvents AddCharacterButton As System.Windows.Forms.Button
    Friend WithEvents MakeScreenplay As System.Windows.Forms.Button
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CharacterReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewreports As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents openbutton As System.Windows.Forms.Button
    Friend WithEvents savebutton As System.Windows.Forms.Button
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents CreateHeader As System.Windows.Forms.Button
    Friend WithEvents trans_out As System.Windows.Forms.Button
    Friend WithEvents createsuper As System.Windows.Forms.Button

End Class
