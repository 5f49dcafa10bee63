<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DeleteAll = New System.Windows.Forms.CheckBox
        Me.DeleteRoot = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 55)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(244, 22)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Clicky"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(265, 145)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(141, 20)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "mp3;wma;ogg;flac"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(157, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Supported files:"
        '
        'DeleteAll
        '
        Me.DeleteAll.AutoSize = True
        Me.DeleteAll.Location = New System.Drawing.Point(12, 32)
        Me.DeleteAll.Name = "DeleteAll"
        Me.DeleteAll.Size = New System.Drawing.Size(238, 17)
        Me.DeleteAll.TabIndex = 3
        Me.DeleteAll.Text = "Remove !!!ALL!!! the playlists from the player!"
        Me.DeleteAll.UseVisualStyleBackColor = True
        '
        'DeleteRoot
        '
        Me.DeleteRoot.AutoSize = True
        Me.DeleteRoot.Checked = True
        Me.DeleteRoot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DeleteRoot.Location = New System.Drawing.Point(12, 9)
        Me.DeleteRoot.Name = "DeleteRoot"
        Me.DeleteRoot.Size = New System.Drawing.Size(235, 17)
        Me.DeleteRoot.TabIndex = 4
        Me.DeleteRoot.Text = "Remove playlists from the root directory only."
        Me.DeleteRoot.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(254, 84)
        Me.Controls.Add(Me.DeleteRoot)
        Me.Controls.Add(Me.DeleteAll)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "Form1"
        Me.Text = "Sansastic!Playlist"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DeleteAll As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteRoot As System.Windows.Forms.CheckBox

End Class
