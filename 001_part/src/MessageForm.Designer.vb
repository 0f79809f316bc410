Option Explicit On
Partial Class MessageForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    Private Sub InitializeComponent()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Location = New System.Drawing.Point(81, 30)
        Me.MessageLabel.Name = StringTable.GetString(2057774562)
        Me.MessageLabel.Size = New System.Drawing.Size(217, 13)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = StringTable.GetString(2057766483)
        '
        'MessageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 73)
        Me.Controls.Add(Me.MessageLabel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(2057766415)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.GetString(2057766417)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private MessageLabel As System.Windows.Forms.Label
End Class
