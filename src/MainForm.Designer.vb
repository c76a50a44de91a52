<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FromPathLabel = New System.Windows.Forms.Label()
        Me.FromPathTextBox = New System.Windows.Forms.TextBox()
        Me.ToPathLabel = New System.Windows.Forms.Label()
        Me.ToPathTextBox = New System.Windows.Forms.TextBox()
        Me.BackupButton = New System.Windows.Forms.Button()
        Me.FoldersLabel = New System.Windows.Forms.Label()
        Me.FilesLabel = New System.Windows.Forms.Label()
        Me.CopiedLabel = New System.Windows.Forms.Label()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.CountStatusLabel = New System.Windows.Forms.Label()
        Me.CopyStatusLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'FromPathLabel
        '
        Me.FromPathLabel.AutoSize = True
        Me.FromPathLabel.Location = New System.Drawing.Point(12, 15)
        Me.FromPathLabel.Name = "FromPathLabel"
        Me.FromPathLabel.Text = "Back up folder:"
        '
        'FromPathTextBox
        '
        Me.FromPathTextBox.Location = New System.Drawing.Point(120, 12)
        Me.FromPathTextBox.Name = "FromPathTextBox"
        Me.FromPathTextBox.Size = New System.Drawing.Size(350, 20)
        '
        'ToPathLabel
        '
        Me.ToPathLabel.AutoSize = True
        Me.ToPathLabel.Location = New System.Drawing.Point(12, 41)
        Me.ToPathLabel.Name = "ToPathLabel"
        Me.ToPathLabel.Text = "Into folder:"
        '
        'ToPathTextBox
        '
        Me.ToPathTextBox.Location = New System.Drawing.Point(120, 38)
        Me.ToPathTextBox.Name = "ToPathTextBox"
        Me.ToPathTextBox.Size = New System.Drawing.Size(350, 20)
        '
        'BackupButton
        '
        Me.BackupButton.Location = New System.Drawing.Point(395, 64)
        Me.BackupButton.Name = "BackupButton"
        Me.BackupButton.Size = New System.Drawing.Size(75, 23)
        Me.BackupButton.Text = "Backup"
        '
        'FoldersLabel
        '
        Me.FoldersLabel.AutoSize = True
        Me.FoldersLabel.Location = New System.Drawing.Point(12, 95)
        Me.FoldersLabel.Name = "FoldersLabel"
        Me.FoldersLabel.Text = "Folders found: 0"
        '
        'FilesLabel
        '
        Me.FilesLabel.AutoSize = True
        Me.FilesLabel.Location = New System.Drawing.Point(12, 118)
        Me.FilesLabel.Name = "FilesLabel"
        Me.FilesLabel.Text = "Files found: 0"
        '
        'CopiedLabel
        '
        Me.CopiedLabel.AutoSize = True
        Me.CopiedLabel.Location = New System.Drawing.Point(12, 141)
        Me.CopiedLabel.Name = "CopiedLabel"
        Me.CopiedLabel.Text = "Files copied: 0 of 0"
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Location = New System.Drawing.Point(12, 164)
        Me.MessageLabel.Name = "MessageLabel"
        '
        'CountStatusLabel
        '
        Me.CountStatusLabel.AutoSize = True
        Me.CountStatusLabel.Location = New System.Drawing.Point(12, 187)
        Me.CountStatusLabel.Name = "CountStatusLabel"
        Me.CountStatusLabel.Text = "Count:"
        '
        'CopyStatusLabel
        '
        Me.CopyStatusLabel.AutoSize = True
        Me.CopyStatusLabel.Location = New System.Drawing.Point(12, 210)
        Me.CopyStatusLabel.Name = "CopyStatusLabel"
        Me.CopyStatusLabel.Text = "Copy:"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 236)
        Me.Controls.Add(Me.FromPathLabel)
        Me.Controls.Add(Me.FromPathTextBox)
        Me.Controls.Add(Me.ToPathLabel)
        Me.Controls.Add(Me.ToPathTextBox)
        Me.Controls.Add(Me.BackupButton)
        Me.Controls.Add(Me.FoldersLabel)
        Me.Controls.Add(Me.FilesLabel)
        Me.Controls.Add(Me.CopiedLabel)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.CountStatusLabel)
        Me.Controls.Add(Me.CopyStatusLabel)
        Me.Name = "MainForm"
        Me.Text = "Backup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FromPathLabel As System.Windows.Forms.Label
    Friend WithEvents FromPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToPathLabel As System.Windows.Forms.Label
    Friend WithEvents ToPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BackupButton As System.Windows.Forms.Button
    Friend WithEvents FoldersLabel As System.Windows.Forms.Label
    Friend WithEvents FilesLabel As System.Windows.Forms.Label
    Friend WithEvents CopiedLabel As System.Windows.Forms.Label
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents CountStatusLabel As System.Windows.Forms.Label
    Friend WithEvents CopyStatusLabel As System.Windows.Forms.Label

End Class
