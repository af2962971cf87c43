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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LabelScore = New System.Windows.Forms.Label()
        Me.ButtonMusic = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonLoad = New System.Windows.Forms.Button()
        Me.ButtonAchievements = New System.Windows.Forms.Button()
        Me.ButtonHighScore = New System.Windows.Forms.Button()
        Me.LabelPlayer = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Consolas", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1068, 54)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 71)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(1040, 30)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Enter"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(16, 107)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(1040, 30)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Option 2 "
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(16, 143)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(1040, 30)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Option 3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(727, 520)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(329, 30)
        Me.ProgressBar1.TabIndex = 4
        '
        'LabelScore
        '
        Me.LabelScore.AutoSize = True
        Me.LabelScore.Font = New System.Drawing.Font("Consolas", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelScore.Location = New System.Drawing.Point(728, 502)
        Me.LabelScore.Name = "LabelScore"
        Me.LabelScore.Size = New System.Drawing.Size(63, 15)
        Me.LabelScore.TabIndex = 5
        Me.LabelScore.Text = "Score: 0"
        '
        'ButtonMusic
        '
        Me.ButtonMusic.AutoSize = True
        Me.ButtonMusic.Location = New System.Drawing.Point(16, 520)
        Me.ButtonMusic.Name = "ButtonMusic"
        Me.ButtonMusic.Size = New System.Drawing.Size(125, 30)
        Me.ButtonMusic.TabIndex = 6
        Me.ButtonMusic.Text = "🔊 Music: On"
        Me.ButtonMusic.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.AutoSize = True
        Me.ButtonSave.Location = New System.Drawing.Point(147, 520)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(125, 30)
        Me.ButtonSave.TabIndex = 7
        Me.ButtonSave.Text = "💾 Save Game"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonLoad
        '
        Me.ButtonLoad.AutoSize = True
        Me.ButtonLoad.Location = New System.Drawing.Point(278, 520)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(125, 30)
        Me.ButtonLoad.TabIndex = 8
        Me.ButtonLoad.Text = "📂 Load Game"
        Me.ButtonLoad.UseVisualStyleBackColor = True
        '
        'ButtonAchievements
        '
        Me.ButtonAchievements.AutoSize = True
        Me.ButtonAchievements.Location = New System.Drawing.Point(409, 520)
        Me.ButtonAchievements.Name = "ButtonAchievements"
        Me.ButtonAchievements.Size = New System.Drawing.Size(152, 30)
        Me.ButtonAchievements.TabIndex = 9
        Me.ButtonAchievements.Text = "🏅 Achievements"
        Me.ButtonAchievements.UseVisualStyleBackColor = True
        '
        'ButtonHighScore
        '
        Me.ButtonHighScore.AutoSize = True
        Me.ButtonHighScore.Location = New System.Drawing.Point(567, 520)
        Me.ButtonHighScore.Name = "ButtonHighScore"
        Me.ButtonHighScore.Size = New System.Drawing.Size(152, 30)
        Me.ButtonHighScore.TabIndex = 10
        Me.ButtonHighScore.Text = "🏆 High Score"
        Me.ButtonHighScore.UseVisualStyleBackColor = True
        '
        'LabelPlayer
        '
        Me.LabelPlayer.AutoSize = True
        Me.LabelPlayer.Font = New System.Drawing.Font("Consolas", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPlayer.Location = New System.Drawing.Point(843, 502)
        Me.LabelPlayer.Name = "LabelPlayer"
        Me.LabelPlayer.Size = New System.Drawing.Size(70, 15)
        Me.LabelPlayer.TabIndex = 11
        Me.LabelPlayer.Text = "Player: —"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1068, 562)
        Me.Controls.Add(Me.LabelPlayer)
        Me.Controls.Add(Me.ButtonHighScore)
        Me.Controls.Add(Me.ButtonAchievements)
        Me.Controls.Add(Me.ButtonLoad)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonMusic)
        Me.Controls.Add(Me.LabelScore)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Consolas", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents LabelScore As Label
    Friend WithEvents ButtonMusic As Button
    Friend WithEvents ButtonSave As Button
    Friend WithEvents ButtonLoad As Button
    Friend WithEvents ButtonAchievements As Button
    Friend WithEvents ButtonHighScore As Button
    Friend WithEvents LabelPlayer As Label
End Class
