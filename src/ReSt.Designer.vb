<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReSt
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
        Me.RestartInfo = New System.Windows.Forms.Label()
        Me.RestartButton = New System.Windows.Forms.Button()
        Me.LaterButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RestartInfo
        '
        Me.RestartInfo.Location = New System.Drawing.Point(12, 12)
        Me.RestartInfo.Name = "RestartInfo"
        Me.RestartInfo.Size = New System.Drawing.Size(310, 35)
        Me.RestartInfo.TabIndex = 0
        Me.RestartInfo.Text = "Restart the computer now to finish the installation?"
        '
        'RestartButton
        '
        Me.RestartButton.Location = New System.Drawing.Point(76, 56)
        Me.RestartButton.Name = "RestartButton"
        Me.RestartButton.Size = New System.Drawing.Size(90, 23)
        Me.RestartButton.TabIndex = 1
        Me.RestartButton.Text = "Restart Now"
        Me.RestartButton.UseVisualStyleBackColor = True
        '
        'LaterButton
        '
        Me.LaterButton.Location = New System.Drawing.Point(172, 56)
        Me.LaterButton.Name = "LaterButton"
        Me.LaterButton.Size = New System.Drawing.Size(90, 23)
        Me.LaterButton.TabIndex = 2
        Me.LaterButton.Text = "Later"
        Me.LaterButton.UseVisualStyleBackColor = True
        '
        'ReSt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(334, 91)
        Me.Controls.Add(Me.LaterButton)
        Me.Controls.Add(Me.RestartButton)
        Me.Controls.Add(Me.RestartInfo)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReSt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restart"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RestartInfo As System.Windows.Forms.Label
    Friend WithEvents RestartButton As System.Windows.Forms.Button
    Friend WithEvents LaterButton As System.Windows.Forms.Button
End Class
