''' <summary>
''' Displays the ten highest scores from leaderboard.txt, which sits in the application's startup
''' folder, as a stack of labels in Panel1. Loading the form fixes its size and border style and
''' then builds the list. The refresh button rebuilds the list by reading the file again. Each build
''' removes the previous labels first, so repeated refreshes replace the entries instead of piling
''' them up.
''' </summary>
Public Class LeaderboardForm
    Private leaderboardFile As String = Application.StartupPath & "\leaderboard.txt"

    Private Sub LeaderboardForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "🏆 Top Pyramid Explorers"
        Me.BackColor = Color.Beige
        Me.Size = New Size(400, 500) ' Force consistent size
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False

        LoadLeaderboard()
    End Sub

    Private Sub LoadLeaderboard()
        ' Clearing first makes a refresh replace the labels instead of adding to them. The old
        ' labels and their fonts are disposed, as Clear only removes them.
        For Each oldLabel In Panel1.Controls.OfType(Of Label)().ToList()
            oldLabel.Dispose()
            oldLabel.Font.Dispose()
        Next
        Panel1.Controls.Clear()

        If Not IO.File.Exists(leaderboardFile) Then
            Dim noData As New Label With {
                .Text = "No leaderboard data yet.",
                .AutoSize = True,
                .Font = New Font("Segoe UI", 12, FontStyle.Italic),
                .ForeColor = Color.DarkGoldenrod,
                .Location = New Point(20, 20)
            }
            Panel1.Controls.Add(noData)
            Return
        End If

        Dim lines = IO.File.ReadAllLines(leaderboardFile).ToList()

        Dim sorted = lines.Select(Function(l)
                                      ' Only lines with exactly one comma count, so a name
                                      ' containing a comma gives Nothing and is filtered out. Val
                                      ' reads the leading number, so "Ana,120pts" scores 120 and
                                      ' "Bo,abc" scores 0.
                                      Dim parts = l.Split(","c)
                                      If parts.Length = 2 Then
                                          Return New With {Key .Name = parts(0), .Score = Val(parts(1))}
                                      End If
                                      Return Nothing
                                  End Function).
                          Where(Function(x) x IsNot Nothing).
                          OrderByDescending(Function(x) x.Score) _
                          .Take(10)

        ' Labels sit 35 pixels apart starting at y=20, so the tenth label lands at y=335.
        Dim yPos = 20
        Dim rank = 1
        For Each entry In sorted
            Dim lbl As New Label With {
                .Text = $"{rank}. {entry.Name} — {entry.Score} pts",
                .AutoSize = True,
                .Font = New Font("Segoe UI", 12, FontStyle.Bold),
                .ForeColor = If(rank = 1, Color.DarkRed, Color.DarkSlateGray),
                .Location = New Point(20, yPos)
            }
            Panel1.Controls.Add(lbl)
            yPos += 35
            rank += 1
        Next
    End Sub

    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        LoadLeaderboard()
    End Sub
End Class
