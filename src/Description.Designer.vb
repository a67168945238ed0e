<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Description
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
        Me.ChangeButton = New System.Windows.Forms.Button()
        Me.DoNotchangeButton = New System.Windows.Forms.Button()
        Me.DoneSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ChangeButton2 = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'ChangeButton
        '
        Me.ChangeButton.Location = New System.Drawing.Point(638, 13)
        Me.ChangeButton.Name = "ChangeButton"
        Me.ChangeButton.Size = New System.Drawing.Size(135, 43)
        Me.ChangeButton.TabIndex = 1
        Me.ChangeButton.Text = "Change"
        Me.ChangeButton.UseVisualStyleBackColor = True
        '
        'DoNotchangeButton
        '
        Me.DoNotchangeButton.Location = New System.Drawing.Point(638, 62)
        Me.DoNotchangeButton.Name = "DoNotchangeButton"
        Me.DoNotchangeButton.Size = New System.Drawing.Size(135, 43)
        Me.DoNotchangeButton.TabIndex = 2
        Me.DoNotchangeButton.Text = "Do Not Change"
        Me.DoNotchangeButton.UseVisualStyleBackColor = True
        '
        'DoneSave
        '
        Me.DoneSave.Location = New System.Drawing.Point(638, 122)
        Me.DoneSave.Name = "DoneSave"
        Me.DoneSave.Size = New System.Drawing.Size(296, 44)
        Me.DoneSave.TabIndex = 4
        Me.DoneSave.Text = "Done / Save Description"
        Me.DoneSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(638, 196)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(143, 46)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "To Uppercase"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(799, 196)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(135, 46)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "To Lower Case"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ChangeButton2
        '
        Me.ChangeButton2.Location = New System.Drawing.Point(799, 12)
        Me.ChangeButton2.Name = "ChangeButton2"
        Me.ChangeButton2.Size = New System.Drawing.Size(135, 43)
        Me.ChangeButton2.TabIndex = 9
        Me.ChangeButton2.Text = "Change"
        Me.ChangeButton2.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(2, 5)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(621, 359)
        Me.RichTextBox1.TabIndex = 10
        Me.RichTextBox1.Text = ""
        '
        'Description
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 366)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.ChangeButton2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DoneSave)
        Me.Controls.Add(Me.DoNotchangeButton)
        Me.Controls.Add(Me.ChangeButton)
        Me.Name = "Description"
        Me.Text = "Novel To Screenplay - Add Description"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChangeButton As System.Windows.Forms.Button
    Friend WithEvents DoNotchangeButton As System.Windows.Forms.Button
    Friend WithEvents DoneSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ChangeButton2 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
End Class
