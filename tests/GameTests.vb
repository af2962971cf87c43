' Plays the game through Form1's buttons, as a player would. A timer answers each modal dialog
' that a click opens and records it as "caption: message".
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class GameTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the form under test. Start replaces it, and both Start and Dispose dispose the
    ''' previous one.
    ''' </summary>
    Private game As Form1
    ''' <summary>
    ''' Filled by the timer handler in Answering and read by Click and the tests. Only Click clears
    ''' it, so after Start it holds the prompt entry from that start.
    ''' </summary>
    Private ReadOnly dialogs As New List(Of String)

    ''' <summary>
    ''' Deletes the save, high-score and leaderboard files before each test, so no test sees
    ''' another's results. These files sit in the shared startup folder, which is why the assembly
    ''' attribute turns off parallel test runs.
    ''' </summary>
    Public Sub New()
        For Each name In {"savegame.txt", "highscore.txt", "leaderboard.txt"}
            File.Delete(GameFile(name))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        game?.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a path under the application's startup folder. For example, GameFile("images",
    ''' "door.jpg") gives StartupPath\images\door.jpg.
    ''' </summary>
    Private Shared Function GameFile(ParamArray names As String()) As String
        Return Path.Combine(Application.StartupPath, Path.Combine(names))
    End Function

    ''' <summary>
    ''' The 50 ms timer ticks on the UI thread, so it still fires while a modal dialog's message
    ''' loop blocks the action. Disposing it in Finally stops it from answering dialogs opened after
    ''' the action returns.
    ''' </summary>
    Private Sub Answering(action As Action, answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' ToList takes a snapshot because answer may close forms, which changes OpenForms
                ' during the loop. Excluding game and hidden forms leaves only the dialogs.
                For Each dialog In Application.OpenForms.OfType(Of Form)().Where(Function(f) f IsNot game AndAlso f.Visible).ToList()
                    ' Mono's MessageBox draws its message and keeps it in this field.
                    Dim message = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    ' When the form has no such field, the entry ends with ": " and nothing after
                    ' it, as the prompt and History Facts entries show. A dialog that answer
                    ' leaves open is recorded again on the next tick.
                    dialogs.Add(dialog.Text & ": " & message?.GetValue(dialog))
                    answer(dialog)
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>Starts the game and types the name into its prompt, or cancels it for Nothing.</summary>
    Private Sub Start(name As String)
        ' Disposing the old form matters: Answering treats any other visible form as a dialog, so
        ' a second Start would otherwise answer the old game window.
        game?.Dispose()
        game = New Form1()
        Answering(Sub() game.Show(),
                  Sub(prompt)
                      ' Single throws unless the prompt has exactly one TextBox. For a cancel,
                      ' Text is set to Nothing before the cancel button is clicked.
                      prompt.Controls.OfType(Of TextBox)().Single().Text = name
                      If name Is Nothing Then prompt.CancelButton.PerformClick() Else prompt.AcceptButton.PerformClick()
                  End Sub)
    End Sub

    ''' <summary>
    ''' Returns only the dialogs this click opened, in order. By default each dialog is closed. The
    ''' button is looked up by name among the form's top-level controls.
    ''' </summary>
    Private Function Click(button As String, Optional answer As Action(Of Form) = Nothing) As String()
        dialogs.Clear()
        Answering(Sub() CType(game.Controls(button), Button).PerformClick(), If(answer, Sub(dialog) dialog.Close()))
        Return dialogs.ToArray()
    End Function

    Private Function PlayToLastScreen() As String()
        ' Six clicks of Button1 carry a new run from stage 0 to stage 6 (progress 100). The
        ' dialogs of all clicks are joined in order.
        Return Enumerable.Range(1, 6).SelectMany(Function(i) Click("Button1")).ToArray()
    End Function

    Private Function Shown(control As String) As String
        Return game.Controls(control).Text
    End Function

    Private Function Progress() As Integer
        Return CType(game.Controls("ProgressBar1"), ProgressBar).Value
    End Function

    Private Shared Function Saved() As String
        Return File.ReadAllText(GameFile("savegame.txt"))
    End Function

    ''' <summary>The placeholder backgrounds differ in colour, so a pixel tells which one is shown.</summary>
    Private Function ShowsBackground(image As String) As Boolean
        Using expected As New Bitmap(GameFile("images", image & ".jpg"))
            ' Both images are compared at pixel (8, 8) only.
            Return CType(game.BackgroundImage, Bitmap).GetPixel(8, 8) = expected.GetPixel(8, 8)
        End Using
    End Function

    Private Shared Function LeaderboardRows(board As Form) As String()
        ' Returns the label texts of Panel1 in control order, one per leaderboard row.
        Return board.Controls("Panel1").Controls.OfType(Of Label)().Select(Function(row) row.Text).ToArray()
    End Function

    <Fact>
    Public Sub StartAsksForTheExplorersName()
        Start("Ana")
        Assert.Equal("Mystery of the Pyramid Treasures", game.Text)
        Assert.Equal({"Player Name: "}, dialogs)
        Assert.Equal("Player: Ana", Shown("LabelPlayer"))
        Assert.True(ShowsBackground("intro"))
        ' A cancelled prompt falls back to the name Explorer.
        Start(Nothing)
        Assert.Equal("Player: Explorer", Shown("LabelPlayer"))
    End Sub

    <Fact>
    Public Sub TheFirstButtonTellsTheStoryAndSavesEachStep()
        Start("Ana")
        ' These arrays are indexed by stage - 1. For example, stage 3 expects progress 45, score 1
        ' and a save of "3,1".
        Dim progressAt = {10, 25, 45, 60, 80, 100}
        Dim scoreAt = {0, 0, 1, 1, 2, 3}
        Dim imageAt = {"entrance", "chamber", "hiddenchamber", "door", "vault", "treasure"}
        For stage = 1 To 6
            Click("Button1")
            Assert.Equal(progressAt(stage - 1), Progress())
            Assert.Equal("Score: " & scoreAt(stage - 1), Shown("LabelScore"))
            Assert.Equal(stage & "," & scoreAt(stage - 1), Saved())
            Assert.True(ShowsBackground(imageAt(stage - 1)), imageAt(stage - 1))
            ' Stage 4 is the riddle screen, where Button1 holds the correct answer.
            If stage = 4 Then Assert.Equal("A Sphinx", Shown("Button1"))
        Next
        Assert.Equal("View History Facts", Shown("Button1"))
        Assert.False(game.Controls("Button2").Visible)
    End Sub

    <Fact>
    Public Sub WrongChoicesTellWhyAndLeaveTheStageAsItIs()
        Start("Ana")
        Click("Button1")
        Click("Button1")
        ' After two clicks the game is at stage 2. Both wrong answers leave its progress (25) and
        ' score unchanged.
        Click("Button2")
        Assert.Equal("Wrong! Priests guarded the tomb, but didn’t steal the treasures.", Shown("Label1"))
        Click("Button3")
        Assert.Equal("Aliens? Maybe... but not this time!", Shown("Label1"))
        Assert.Equal("Score: 0", Shown("LabelScore"))
        Assert.Equal(25, Progress())
        Click("Button1")
        ' The next correct click still moves to stage 3 and scores 1.
        Assert.Equal("3,1", Saved())
    End Sub

    <Fact>
    Public Sub EachAchievementUnlocksOnceAndIsListed()
        Start("Ana")
        Assert.Equal({"🏅 Achievements: No achievements unlocked yet!"}, Click("ButtonAchievements"))
        Assert.Equal({"Achievement: 🏅 Achievement unlocked: Treasure Finder!",
                      "Achievement: 🏅 Achievement unlocked: Riddle Solver!",
                      "Achievement: 🏅 Achievement unlocked: True Historian!"}, PlayToLastScreen())
        ' Clicking Button1 on the last screen ends the run and starts a new one. The second run
        ' then unlocks nothing, since each achievement unlocks once.
        Click("Button1")
        Assert.Empty(PlayToLastScreen())
        Assert.Equal({"🏅 Achievements: Unlocked Achievements:" & vbCrLf & "Treasure Finder" & vbCrLf & "Riddle Solver" & vbCrLf & "True Historian"},
                     Click("ButtonAchievements"))
    End Sub

    <Fact>
    Public Sub FinishingARunRecordsTheScoreAndStartsAgain()
        Start("Ana")
        PlayToLastScreen()
        Dim closeHistory As Action(Of Form) =
            Sub(dialog)
                ' History Facts is closed through its own button, and every other dialog is simply
                ' closed.
                If TypeOf dialog Is HistoryFacts Then CType(dialog.Controls("ButtonClose"), Button).PerformClick() Else dialog.Close()
            End Sub
        ' No high-score file exists yet, so a score of 3 counts as a new record.
        Assert.Equal({"History Facts - Pyramid Treasures: ", "🏆 High Score: 🎉 New High Score: 3!"}, Click("Button1", closeHistory))
        Assert.Equal("3", File.ReadAllText(GameFile("highscore.txt")))
        Assert.Equal({"Ana,3"}, File.ReadAllLines(GameFile("leaderboard.txt")))
        Assert.Equal("Welcome back, explorer! Ready to uncover the mystery again?", Shown("Label1"))
        Assert.Equal("Score: 0", Shown("LabelScore"))
        Assert.Equal(0, Progress())
        Assert.Equal("0,0", Saved())
    End Sub

    <Fact>
    Public Sub ATieWithTheHighScoreIsNoNewRecord()
        ' Seeds a high score equal to the best reachable score of 3. A tie brings no high-score
        ' dialog and leaves the file as it is.
        File.WriteAllText(GameFile("highscore.txt"), "3")
        Start("Ana")
        PlayToLastScreen()
        Assert.Equal({"History Facts - Pyramid Treasures: "}, Click("Button1"))
        Assert.Equal("3", File.ReadAllText(GameFile("highscore.txt")))
        Assert.Equal({"Ana,3"}, File.ReadAllLines(GameFile("leaderboard.txt")))
    End Sub

    <Fact>
    Public Sub TheLeaderboardListsTheTenBestAndRefreshes()
        Start("Ana")
        Dim before As String() = Nothing, after As String() = Nothing, firstColour As Color
        Click("ButtonHighScore",
              Sub(board)
                  before = LeaderboardRows(board)
                  ' The file is rewritten while the board is open, so only Refresh can make the
                  ' new rows appear.
                  File.WriteAllLines(GameFile("leaderboard.txt"), Enumerable.Range(1, 12).Select(Function(i) "P" & i & "," & i))
                  CType(board.Controls("ButtonRefresh"), Button).PerformClick()
                  after = LeaderboardRows(board)
                  firstColour = board.Controls("Panel1").Controls(0).ForeColor
                  board.Close()
              End Sub)
        Assert.Equal({"No leaderboard data yet."}, before)
        ' Rows are sorted by score, highest first, and cut to ten. Rank 1 is P12 with 12 pts, and
        ' rank 10 is P3 with 3 pts.
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(rank) rank & ". P" & (13 - rank) & " — " & (13 - rank) & " pts"), after)
        Assert.Equal(Color.DarkRed, firstColour)
    End Sub

    <Fact>
    Public Sub TheLeaderboardDropsLinesWithoutExactlyTwoFields()
        ' "Bo,b,9" has three fields and "Cy" has one, so both are dropped.
        File.WriteAllLines(GameFile("leaderboard.txt"), {"Ana,2", "Bo,b,9", "Cy", "Di,5"})
        Start("Ana")
        Dim rows As String() = Nothing
        Click("ButtonHighScore",
              Sub(board)
                  rows = LeaderboardRows(board)
                  board.Close()
              End Sub)
        Assert.Equal({"1. Di — 5 pts", "2. Ana — 2 pts"}, rows)
    End Sub

    <Fact>
    Public Sub SaveWritesTheStageAndScore()
        Start("Ana")
        Click("Button1")
        ' Every stage change already saves, so the file is deleted to prove that ButtonSave writes
        ' it.
        File.Delete(GameFile("savegame.txt"))
        Assert.Equal({"💾 Save Game: Game saved!"}, Click("ButtonSave"))
        Assert.Equal("1,0", Saved())
    End Sub

    <Fact>
    Public Sub LoadResumesTheSavedStage()
        Start("Ana")
        ' Written after Start and read back by ButtonLoad. Stage 4 is the riddle, so the next
        ' correct click gives "5,3".
        File.WriteAllText(GameFile("savegame.txt"), "4,2")
        Assert.Equal({"📂 Load Game: Game loaded successfully!"}, Click("ButtonLoad"))
        Assert.Equal("Score: 2", Shown("LabelScore"))
        Assert.True(ShowsBackground("door"))
        Assert.Equal("You found a sealed door. It has a riddle: 'I am guarded by stone, yet I move. What am I?'", Shown("Label1"))
        Assert.Equal("A Sphinx", Shown("Button1"))
        Assert.True(game.Controls("Button3").Visible)
        Assert.Equal(60, Progress())
        Click("Button1")
        Assert.Equal("5,3", Saved())
    End Sub

    <Fact>
    Public Sub AMissingOrMalformedSaveChangesNothing()
        Start("Ana")
        Click("Button1")
        File.Delete(GameFile("savegame.txt"))
        ' A missing file and a non-numeric score both show no dialog and keep stage 1 with score
        ' 0.
        Assert.Empty(Click("ButtonLoad"))
        File.WriteAllText(GameFile("savegame.txt"), "3,x")
        Assert.Empty(Click("ButtonLoad"))
        Assert.Equal("Score: 0", Shown("LabelScore"))
        Assert.True(ShowsBackground("entrance"))
        Click("Button1")
        Assert.Equal("2,0", Saved())
    End Sub

    <Fact>
    Public Sub MusicTogglesOnAndOff()
        Start("Ana")
        ' Music starts off, so the first click turns it on.
        Click("ButtonMusic")
        Assert.Equal("🔊 Music: On", Shown("ButtonMusic"))
        Click("ButtonMusic")
        Assert.Equal("🔇 Music: Off", Shown("ButtonMusic"))
    End Sub
End Class
