<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Style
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Styles = New System.Windows.Forms.ListBox()
        Me.go = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "How should dialogue be written?"
        '
        'Styles
        '
        Me.Styles.Items.AddRange(New Object() {"Mary said,""Hi.""", """Hi,"" Mary said."})
        Me.Styles.Location = New System.Drawing.Point(15, 40)
        Me.Styles.Name = "Styles"
        Me.Styles.Size = New System.Drawing.Size(220, 30)
        Me.Styles.TabIndex = 1
        '
        'go
        '
        Me.go.Location = New System.Drawing.Point(70, 85)
        Me.go.Name = "go"
        Me.go.Size = New System.Drawing.Size(109, 38)
        Me.go.TabIndex = 2
        Me.go.Text = "Go>>"
        Me.go.UseVisualStyleBackColor = True
        '
        'Style
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(254, 140)
        Me.Controls.Add(Me.go)
        Me.Controls.Add(Me.Styles)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Style"
        Me.Text = "Screenplay To Novel - Style"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Styles As System.Windows.Forms.ListBox
    Friend WithEvents go As System.Windows.Forms.Button
End Class
