<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mydescriptionquestion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mydescriptionquestion))
        Me.AddDescription = New System.Windows.Forms.Button()
        Me.MakeChanges = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'AddDescription
        '
        Me.AddDescription.Location = New System.Drawing.Point(29, 83)
        Me.AddDescription.Name = "AddDescription"
        Me.AddDescription.Size = New System.Drawing.Size(136, 51)
        Me.AddDescription.TabIndex = 0
        Me.AddDescription.Text = "Done (Add Description)"
        Me.AddDescription.UseVisualStyleBackColor = True
        '
        'MakeChanges
        '
        Me.MakeChanges.Location = New System.Drawing.Point(202, 83)
        Me.MakeChanges.Name = "MakeChanges"
        Me.MakeChanges.Size = New System.Drawing.Size(136, 51)
        Me.MakeChanges.TabIndex = 1
        Me.MakeChanges.Text = "Make Changes"
        Me.MakeChanges.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(209, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Are you done with your description editing?"
        '
        'mydescriptionquestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 173)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MakeChanges)
        Me.Controls.Add(Me.AddDescription)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "mydescriptionquestion"
        Me.Text = "Add Description"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AddDescription As System.Windows.Forms.Button
    Friend WithEvents MakeChanges As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
