<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Register
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose and only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblWelcome = New System.Windows.Forms.Label()
        Me.CmdContinue = New System.Windows.Forms.Button()
        Me.SuspendLayout
        '
        'LblWelcome
        '
        Me.LblWelcome.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblWelcome.Location = New System.Drawing.Point(12, 12)
        Me.LblWelcome.Name = "LblWelcome"
        Me.LblWelcome.Size = New System.Drawing.Size(336, 90)
        Me.LblWelcome.TabIndex = 0
        Me.LblWelcome.Text = "Welcome to Minnesota Whist." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This is the unregistered version of the game."
        '
        'CmdContinue
        '
        Me.CmdContinue.BackColor = System.Drawing.Color.Orange
        Me.CmdContinue.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CmdContinue.Location = New System.Drawing.Point(130, 110)
        Me.CmdContinue.Name = "CmdContinue"
        Me.CmdContinue.Size = New System.Drawing.Size(101, 27)
        Me.CmdContinue.TabIndex = 1
        Me.CmdContinue.Text = "&Continue"
        Me.CmdContinue.UseVisualStyleBackColor = false
        '
        'Register
        '
        Me.AcceptButton = Me.CmdContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(360, 150)
        Me.Controls.Add(Me.CmdContinue)
        Me.Controls.Add(Me.LblWelcome)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "Register"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Minnesota Whist - Unregistered Version"
        Me.ResumeLayout(false)

    End Sub
    Friend WithEvents LblWelcome As System.Windows.Forms.Label
    ''' <summary>
    ''' CmdContinue sets DialogResult OK, so a click or Enter closes the form when it is shown with
    ''' ShowDialog. No click handler is needed for this.
    ''' </summary>
    Friend WithEvents CmdContinue As System.Windows.Forms.Button
End Class
