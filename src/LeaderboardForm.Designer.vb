<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LeaderboardForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Panel1 = New Panel()
        ButtonRefresh = New Button()
        SuspendLayout()
        ' 
        ' Panel1
        ' 
        Panel1.AutoScroll = True
        Panel1.BackColor = Color.White
        Panel1.Dock = DockStyle.Top
        Panel1.Location = New Point(0, 0)
        Panel1.Margin = New Padding(3, 4, 3, 4)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(900, 500)
        Panel1.TabIndex = 0
        ' 
        ' ButtonRefresh
        ' 
        ButtonRefresh.AutoSize = True
        ButtonRefresh.Dock = DockStyle.Bottom
        ButtonRefresh.Font = New Font("Segoe UI", 10.8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ButtonRefresh.Location = New Point(0, 527)
        ButtonRefresh.Margin = New Padding(3, 4, 3, 4)
        ButtonRefresh.Name = "ButtonRefresh"
        ButtonRefresh.Size = New Size(900, 35)
        ButtonRefresh.TabIndex = 1
        ButtonRefresh.Text = "🔄 Refresh"
        ButtonRefresh.UseVisualStyleBackColor = True
        ' 
        ' LeaderboardForm
        ' 
        AutoScaleDimensions = New SizeF(9F, 20F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(900, 562)
        Controls.Add(ButtonRefresh)
        Controls.Add(Panel1)
        Font = New Font("Consolas", 10.2F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedSingle
        Margin = New Padding(3, 4, 3, 4)
        MaximizeBox = False
        Name = "LeaderboardForm"
        Text = "Leaderboard"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents ButtonRefresh As Button
End Class
