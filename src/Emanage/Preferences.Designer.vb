Namespace Emanage
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preferences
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.AutoCompletionFromChar = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EnableAutoCompletion = New System.Windows.Forms.CheckBox()
        Me.TabControlPreferences = New FlatTabControl.FlatTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlPreferences.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.AutoCompletionFromChar)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.EnableAutoCompletion)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(249, 70)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto-Completion"
        '
        'AutoCompletionFromChar
        '
        Me.AutoCompletionFromChar.FormattingEnabled = True
        Me.AutoCompletionFromChar.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.AutoCompletionFromChar.Location = New System.Drawing.Point(47, 44)
        Me.AutoCompletionFromChar.Name = "AutoCompletionFromChar"
        Me.AutoCompletionFromChar.Size = New System.Drawing.Size(68, 21)
        Me.AutoCompletionFromChar.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "From "
        '
        'EnableAutoCompletion
        '
        Me.EnableAutoCompletion.AutoSize = True
        Me.EnableAutoCompletion.Location = New System.Drawing.Point(13, 21)
        Me.EnableAutoCompletion.Name = "EnableAutoCompletion"
        Me.EnableAutoCompletion.Size = New System.Drawing.Size(206, 17)
        Me.EnableAutoCompletion.TabIndex = 0
        Me.EnableAutoCompletion.Text = "Enable auto-completion on each input"
        Me.EnableAutoCompletion.UseVisualStyleBackColor = True
        '
        'TabControlPreferences
        '
        Me.TabControlPreferences.Controls.Add(Me.TabPage1)
        Me.TabControlPreferences.Location = New System.Drawing.Point(1, 2)
        Me.TabControlPreferences.myBackColor = System.Drawing.SystemColors.Control
        Me.TabControlPreferences.Name = "TabControlPreferences"
        Me.TabControlPreferences.SelectedIndex = 0
        Me.TabControlPreferences.Size = New System.Drawing.Size(269, 108)
        Me.TabControlPreferences.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(261, 79)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Auto Completion"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(121, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "th Character"
        '
        'Preferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(273, 112)
        Me.Controls.Add(Me.TabControlPreferences)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Preferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preferences..."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlPreferences.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EnableAutoCompletion As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AutoCompletionFromChar As System.Windows.Forms.ComboBox
    Friend WithEvents TabControlPreferences As FlatTabControl.FlatTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
