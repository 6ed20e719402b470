<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RangerUninstall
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
        Me.UninstallInfo = New System.Windows.Forms.Label()
        Me.UninstallButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'UninstallInfo
        '
        Me.UninstallInfo.Location = New System.Drawing.Point(12, 12)
        Me.UninstallInfo.Name = "UninstallInfo"
        Me.UninstallInfo.Size = New System.Drawing.Size(360, 45)
        Me.UninstallInfo.TabIndex = 0
        Me.UninstallInfo.Text = "An earlier Ranger installation was found. It is removed before the installation goes on."
        '
        'UninstallButton
        '
        Me.UninstallButton.Location = New System.Drawing.Point(147, 66)
        Me.UninstallButton.Name = "UninstallButton"
        Me.UninstallButton.Size = New System.Drawing.Size(90, 23)
        Me.UninstallButton.TabIndex = 1
        Me.UninstallButton.Text = "Uninstall"
        Me.UninstallButton.UseVisualStyleBackColor = True
        '
        'RangerUninstall
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(384, 101)
        Me.Controls.Add(Me.UninstallButton)
        Me.Controls.Add(Me.UninstallInfo)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RangerUninstall"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ranger Uninstall"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UninstallInfo As System.Windows.Forms.Label
    Friend WithEvents UninstallButton As System.Windows.Forms.Button
End Class
