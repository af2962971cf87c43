' Runs a branching quiz adventure in one form. The stage field, from 0 to 6, picks what the label
' and three buttons show. Only Button1 moves the story forward, while Button2 and Button3 show a
' wrong-answer message and leave the stage as it is. Each forward step updates the score, the
' progress bar and the background, then calls AutoSave so the save file follows the current stage
' and score. Finishing stage 6 records the high score and a leaderboard line before RestartGame
' resets to stage 0, and ResumeStage rebuilds a loaded screen from the stage number alone, so its
' texts must match Button1_Click.
Imports System.Media
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing


Public Class Form1
    Dim playerName As String = ""
    ''' <summary>
    ''' Count of correct answers. Only stages 2, 4 and 5 add one, so a full run ends with 3.
    ''' </summary>
    Dim score As Integer = 0
    ''' <summary>
    ''' Story position from 0 (intro) to 6 (final scroll). Button1_Click raises it by one,
    ''' RestartGame sets it to 0, and LoadGame can set it to any number it parses.
    ''' </summary>
    Dim stage As Integer = 0
    Dim achievements As New List(Of String)
    Dim bgMusic As New SoundPlayer()
    Dim correctSound As New SoundPlayer()
    Dim wrongSound As New SoundPlayer()
    ''' <summary>
    ''' Starts False, so the PlayBackgroundMusic call in Form1_Load stops the player rather than
    ''' starting it.
    ''' </summary>
    Dim musicOn As Boolean = False
    ''' <summary>
    ''' All three data files are plain text beside the executable. The save holds "stage,score", the
    ''' high score file holds a single number, and the leaderboard holds one "name,score" line per
    ''' finished run.
    ''' </summary>
    Dim saveFile As String = Application.StartupPath & "\savegame.txt"
    Dim highScoreFile As String = Application.StartupPath & "\highscore.txt"
    Dim leaderboardFile As String = Application.StartupPath & "\leaderboard.txt"
    ' Track unlocked achievements
    Dim unlockedAchievements As New List(Of String)

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Mystery of the Pyramid Treasures"
        Label1.Text = "Welcome, explorer! What happened to the treasures in the pyramids?"
        Button1.Text = "Enter the Pyramid"
        Button2.Visible = False
        Button3.Visible = False
        ProgressBar1.Value = 0
        LabelScore.Text = "Score: 0"
        ButtonMusic.Text = "🔊 Music: Off"
        ButtonSave.Text = "💾 Save Game"
        ButtonLoad.Text = "📂 Load Game"
        ButtonAchievements.Text = "🏅 Achievements"
        ButtonHighScore.Text = "🏆 Leaderboard"


        ' Setting SoundLocation does not load the file. A missing or bad wav only fails later in
        ' Play, and the Play helpers catch that.
        Try
            bgMusic.SoundLocation = Application.StartupPath & "\background.wav"
            correctSound.SoundLocation = Application.StartupPath & "\correct.wav"
            wrongSound.SoundLocation = Application.StartupPath & "\wrong.wav"
        Catch
        End Try


        PlayBackgroundMusic()
        UpdateBackground("intro.jpg")

        ' InputBox returns an empty string when cancelled, so both cancel and a blank name fall
        ' back to Explorer.
        playerName = InputBox("Enter your explorer name:", "Player Name", "Explorer")
        If playerName.Trim() = "" Then playerName = "Explorer"
        LabelPlayer.Text = "Player: " & playerName
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Button1 always carries the choice that moves the story on. The cases that follow a
        ' correct answer (2, 4 and 5) also add a point, play the correct sound and unlock an
        ' achievement.
        Select Case stage
            Case 0
                stage = 1
                Label1.Text = "You stand at the pyramid’s entrance. Which path will you take?"
                Button1.Text = "Burial Chamber"
                Button2.Text = "Secret Tunnel"
                Button3.Text = "Climb to the Top"
                Button2.Visible = True
                Button3.Visible = True
                UpdateProgress(10)
                UpdateBackground("entrance.jpg")
                AutoSave()

            Case 1
                stage = 2
                Label1.Text = "You find an empty golden coffin! A note says, 'The treasures were taken by...' Who?"
                Button1.Text = "Tomb Raiders"
                Button2.Text = "Priests"
                Button3.Text = "Aliens"
                UpdateProgress(25)
                UpdateBackground("chamber.jpg")
                AutoSave()

            Case 2
                stage = 3
                score += 1
                PlayCorrectSound()
                UpdateScore()
                Label1.Text = "Correct! Tomb raiders took most treasures long ago. But some were hidden. Search again!"
                Button1.Text = "Explore Hidden Chamber"
                Button2.Text = "Return Outside"
                Button3.Text = "Dig Beneath the Sand"
                UpdateProgress(45)
                UnlockAchievement("Treasure Finder")
                UpdateBackground("hiddenchamber.jpg")
                AutoSave()

            Case 3
                stage = 4
                Label1.Text = "You found a sealed door. It has a riddle: 'I am guarded by stone, yet I move. What am I?'"
                Button1.Text = "A Sphinx"
                Button2.Text = "A Mummy"
                Button3.Text = "A Rolling Boulder"
                UpdateProgress(60)
                UpdateBackground("door.jpg")
                AutoSave()

            Case 4
                stage = 5
                score += 1
                PlayCorrectSound()
                UpdateScore()
                Label1.Text = "You solved the riddle! Behind the Sphinx lies a hidden vault."
                Button1.Text = "Open the Vault"
                Button2.Text = "Leave it Sealed"
                ' From stage 5 on there are only two choices, so Button3 is hidden here and
                ' Button3_Click has no stage 5 case.
                Button3.Visible = False
                UpdateProgress(80)
                UnlockAchievement("Riddle Solver")
                UpdateBackground("vault.jpg")
                AutoSave()

            Case 5
                stage = 6
                score += 1
                PlayCorrectSound()
                UpdateScore()
                Label1.Text = "Inside, you find scrolls revealing the truth — the treasures were moved to protect them from raiders!"
                Button1.Text = "View History Facts"
                Button2.Visible = False
                Button3.Visible = False
                UpdateProgress(100)
                UnlockAchievement("True Historian")
                UpdateBackground("treasure.jpg")
                AutoSave()


            ' The order matters. The high score and leaderboard are written with the finished
            ' score before RestartGame zeroes it, and the restart's AutoSave then overwrites the
            ' save with "0,0".
            Case 6
                Dim history As New HistoryFacts()
                history.ShowDialog()
                history.Dispose()
                CheckHighScore()
                UpdateLeaderboard()


                RestartGame()
        End Select
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Wrong choices only change the text and play a sound. Stage and score stay the same, so
        ' the player can choose again.
        If stage = 1 Then Label1.Text = "The tunnel collapses! You barely escape. Try another path."
        If stage = 2 Then Label1.Text = "Wrong! Priests guarded the tomb, but didn’t steal the treasures."
        If stage = 3 Then Label1.Text = "You return outside, but the hidden treasures are still within. Search again!"
        If stage = 4 Then Label1.Text = "Wrong! The mummy guards, but doesn’t move."
        If stage = 5 Then Label1.Text = "You walk away, the secret remains buried forever."
        PlayWrongSound()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If stage = 1 Then Label1.Text = "At the top, you see desert all around — no clues here."
        If stage = 2 Then Label1.Text = "Aliens? Maybe... but not this time!"
        If stage = 3 Then Label1.Text = "You dig and find a scarab amulet, but nothing else."
        If stage = 4 Then Label1.Text = "A rolling boulder? That’s from Indiana Jones!"
        PlayWrongSound()
    End Sub


    Private Sub ButtonAchievements_Click(sender As Object, e As EventArgs) Handles ButtonAchievements.Click
        ' The joined message is always built but shown only when at least one title has been
        ' unlocked.
        Dim msg As String = "Unlocked Achievements:" & vbCrLf & String.Join(vbCrLf, unlockedAchievements)
        MessageBox.Show(If(unlockedAchievements.Count = 0, "No achievements unlocked yet!", msg), "🏅 Achievements")
    End Sub

    Private Sub ButtonHighScore_Click(sender As Object, e As EventArgs) Handles ButtonHighScore.Click
        Dim leaderboardForm As New LeaderboardForm()
        leaderboardForm.ShowDialog()
        leaderboardForm.Dispose()
    End Sub

    Private Sub UpdateLeaderboard()
        Try
            ' Appends one line per finished run, for example "Explorer,3" for Explorer with 3
            ' points. Earlier lines are kept, so the same name can appear many times.
            Dim entry As String = playerName & "," & score
            System.IO.File.AppendAllLines(leaderboardFile, {entry})
        Catch
        End Try
    End Sub


    Private Sub ShowLeaderboard()
        If Not System.IO.File.Exists(leaderboardFile) Then
            MessageBox.Show("No leaderboard data yet.", "🏆 Leaderboard")
            Return
        End If
        Dim lines = System.IO.File.ReadAllLines(leaderboardFile).ToList()
        ' Each line is split on commas, and only lines with exactly two parts count, so an entry
        ' whose name holds a comma is dropped. Val turns the score text into a number, giving 0
        ' when it has no leading digits. The results are sorted highest first and cut to five.
        Dim scores = lines.Select(Function(l)
                                      Dim parts = l.Split(","c)
                                      If parts.Length = 2 Then
                                          Return New With {.Name = parts(0), .Score = Val(parts(1))}
                                      End If
                                      Return Nothing
                                  End Function).Where(Function(x) x IsNot Nothing).OrderByDescending(Function(x) x.Score).Take(5)

        Dim msg As String = "🏆 Top Explorers:" & vbCrLf & vbCrLf
        For Each s In scores
            msg &= $"{s.Name} — {s.Score}" & vbCrLf
        Next
        MessageBox.Show(msg, "🏆 Leaderboard")
    End Sub

    Private Sub RestartGame()
        ' unlockedAchievements is not cleared, so a replay does not show the same achievement
        ' message again.
        stage = 0
        score = 0
        ProgressBar1.Value = 0
        LabelScore.Text = "Score: 0"
        Label1.Text = "Welcome back, explorer! Ready to uncover the mystery again?"
        Button1.Text = "Enter the Pyramid"
        Button2.Visible = False
        Button3.Visible = False
        UpdateBackground("intro.jpg")
        AutoSave()
    End Sub

    Private Sub UpdateScore()
        LabelScore.Text = "Score: " & score
    End Sub

    Private Sub UpdateProgress(value As Integer)
        ' Only the upper end is clamped, to the bar's Maximum. Every caller passes a value from 0
        ' to 100.
        ProgressBar1.Value = Math.Min(value, ProgressBar1.Maximum)
    End Sub

    Private Sub UpdateBackground(imageFile As String)
        Try
            ' Images are looked up in an images subfolder. A missing file leaves the current
            ' background in place.
            Dim imagePath As String = Path.Combine(Application.StartupPath, "images", imageFile)
            If File.Exists(imagePath) Then
                ' The old image is disposed only after the new one is set, so the form never
                ' paints a disposed image. Disposing also releases the file that Image.FromFile
                ' keeps open.
                Dim oldImage = Me.BackgroundImage
                Me.BackgroundImage = Image.FromFile(imagePath)
                oldImage?.Dispose()
                Me.BackgroundImageLayout = ImageLayout.Stretch
            End If
        Catch
        End Try
    End Sub

    Private Sub UnlockAchievement(title As String)
        ' Contains keeps each title in the list at most once, so its message box appears only on
        ' the first unlock.
        If Not unlockedAchievements.Contains(title) Then
            unlockedAchievements.Add(title)
            MessageBox.Show("🏅 Achievement unlocked: " & title & "!", "Achievement")
        End If
    End Sub

    Private Sub CheckHighScore()
        Dim highScore As Integer = 0
        If File.Exists(highScoreFile) Then
            ' If the file's text is not a whole number, TryParse leaves highScore at 0, so any
            ' positive score replaces it. For example, a file holding 2 and a score of 3 writes 3,
            ' while a tie leaves the file unchanged.
            Integer.TryParse(File.ReadAllText(highScoreFile), highScore)
        End If
        If score > highScore Then
            File.WriteAllText(highScoreFile, score.ToString())
            MessageBox.Show("🎉 New High Score: " & score & "!", "🏆 High Score")
        End If
    End Sub

    Private Sub PlayCorrectSound()
        Try
            ' A missing or unreadable wav throws here and the error is swallowed, so the game
            ' carries on without sound.
            correctSound.Play()
        Catch
        End Try
    End Sub

    Private Sub PlayWrongSound()
        Try
            wrongSound.Play()
        Catch
        End Try
    End Sub

    Private Sub PlayBackgroundMusic()
        Try
            ' Called only from Form1_Load, where musicOn is still False.
            If musicOn Then
                bgMusic.PlayLooping()
            Else
                bgMusic.Stop()
            End If
        Catch
        End Try
    End Sub

    Private Sub ButtonMusic_Click(sender As Object, e As EventArgs) Handles ButtonMusic.Click
        ' Each click flips the flag and starts or stops the looping track to match it.
        musicOn = Not musicOn
        If musicOn Then
            ButtonMusic.Text = "🔊 Music: On"
            bgMusic.PlayLooping()
        Else
            ButtonMusic.Text = "🔇 Music: Off"
            bgMusic.Stop()
        End If
    End Sub


    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        ' Uses AutoSave's result, so manual and automatic saves share one file and format.
        If AutoSave() Then
            MessageBox.Show("Game saved!", "💾 Save Game")
        Else
            MessageBox.Show("The game could not be saved!", "💾 Save Game")
        End If
    End Sub

    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        LoadGame()
    End Sub

    ''' <summary>
    ''' Only stage and score are written. The player name and achievements are not, and each call
    ''' overwrites the last save. It returns False when the file could not be written.
    ''' </summary>
    Private Function AutoSave() As Boolean
        Try
            Dim data As String = stage & "," & score
            File.WriteAllText(saveFile, data)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The file holds "stage,score", for example "4,2". A missing file does nothing. A malformed
    ''' file throws in Integer.Parse before stage or score changes, the error is swallowed, and no
    ''' message is shown.
    ''' </summary>
    Private Sub LoadGame()
        Try
            If File.Exists(saveFile) Then
                Dim data = File.ReadAllText(saveFile).Split(","c)
                Dim savedStage = Integer.Parse(data(0))
                score = Integer.Parse(data(1))
                stage = savedStage
                UpdateScore()
                ' ResumeStage reads the new stage, so it must run after stage is assigned.
                ResumeStage()
                MessageBox.Show("Game loaded successfully!", "📂 Load Game")
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Puts back the screen that Button1_Click shows at the loaded stage: story text, captions,
    ''' the choices on offer, progress and background.
    ''' </summary>
    Private Sub ResumeStage()
        ' Visibility comes from the stage alone. Stage 5 shows only Button2, and stage 6 hides
        ' both, matching what Button1_Click left on screen.
        Button2.Visible = stage >= 1 AndAlso stage <= 5
        Button3.Visible = stage >= 1 AndAlso stage <= 4
        ' A stage outside 0 to 6 matches no case. Both extra buttons stay hidden and the earlier
        ' text and background remain.
        Select Case stage
            Case 0
                Label1.Text = "Welcome back, explorer! Ready to uncover the mystery again?"
                Button1.Text = "Enter the Pyramid"
                UpdateProgress(0)
                UpdateBackground("intro.jpg")
            Case 1
                Label1.Text = "You stand at the pyramid’s entrance. Which path will you take?"
                Button1.Text = "Burial Chamber"
                Button2.Text = "Secret Tunnel"
                Button3.Text = "Climb to the Top"
                UpdateProgress(10)
                UpdateBackground("entrance.jpg")
            Case 2
                Label1.Text = "You find an empty golden coffin! A note says, 'The treasures were taken by...' Who?"
                Button1.Text = "Tomb Raiders"
                Button2.Text = "Priests"
                Button3.Text = "Aliens"
                UpdateProgress(25)
                UpdateBackground("chamber.jpg")
            Case 3
                Label1.Text = "Correct! Tomb raiders took most treasures long ago. But some were hidden. Search again!"
                Button1.Text = "Explore Hidden Chamber"
                Button2.Text = "Return Outside"
                Button3.Text = "Dig Beneath the Sand"
                UpdateProgress(45)
                UpdateBackground("hiddenchamber.jpg")
            Case 4
                Label1.Text = "You found a sealed door. It has a riddle: 'I am guarded by stone, yet I move. What am I?'"
                Button1.Text = "A Sphinx"
                Button2.Text = "A Mummy"
                Button3.Text = "A Rolling Boulder"
                UpdateProgress(60)
                UpdateBackground("door.jpg")
            Case 5
                Label1.Text = "You solved the riddle! Behind the Sphinx lies a hidden vault."
                Button1.Text = "Open the Vault"
                Button2.Text = "Leave it Sealed"
                UpdateProgress(80)
                UpdateBackground("vault.jpg")
            Case 6
                Label1.Text = "Inside, you find scrolls revealing the truth — the treasures were moved to protect them from raiders!"
                Button1.Text = "View History Facts"
                UpdateProgress(100)
                UpdateBackground("treasure.jpg")
        End Select
    End Sub

End Class
