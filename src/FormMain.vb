' Referees a turn-based duel between two console programs the user picks. Each program is started
' as a child process with redirected standard input and output, is told how many duels to play,
' and is then asked for one action number from 1 to 8 on every timer tick. The tick handler reads
' both actions, applies effects and damage, writes the turn's results back to each program as
' eight lines, and tallies wins and ties on the form. Duels repeat with fresh health and potions
' until the requested count is used up, and the same two processes play every duel. An optional
' log file receives every console line and each program's standard-error output.
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Windows.Forms

Public Class FormMain

    ''' <summary>
    ''' Child processes for the two players. Each Match call creates them anew, and the tick handler
    ''' reads from and writes to them.
    ''' </summary>
    Dim process1, process2 As Process
    ''' <summary>
    ''' Full paths from the file pickers, used to start the processes. The safe names hold only the
    ''' file name and feed the labels and the log file name.
    ''' </summary>
    Dim fileName1, fileName2 As String
    Dim safeFileName1, safeFileName2 As String
    ''' <summary>
    ''' Duels still to play, counting the current one. The tick counts it down and stops the timer
    ''' when the last duel ends.
    ''' </summary>
    Dim numMatches As Integer
    ''' <summary>
    ''' Turns played in the current duel. Reaching 200 ends the duel as a tie.
    ''' </summary>
    Dim numActions As Integer

    Dim player1health As Integer = 100
    Dim player2health As Integer = 100
    ''' <summary>
    ''' Each player carries at most one active effect, 0 for none or else an EFFECT_ code, plus the
    ''' turns it has left. A newly picked effect replaces the old one.
    ''' </summary>
    Dim player1effect, player1effectTime, player2effect, player2effectTime As Integer
    ''' <summary>
    ''' Potions left in the current duel. resetStats gives each player one of each.
    ''' </summary>
    Dim player1hasHealing, player1hasStrength, player2hasHealing, player2hasStrength As Integer
    ''' <summary>
    ''' Running totals across all duels of a match, reset by Match.
    ''' </summary>
    Dim scorePlayer1, scorePlayer2, scoreTies As Integer

    Dim logFile As System.IO.StreamWriter

    Dim timerTick As Integer = 0

    ''' <summary>
    ''' Codes stored in the effect fields. They differ from the action codes below, so picking GLOBE
    ''' (5) sets EFFECT_GLOBE (1).
    ''' </summary>
    Const EFFECT_GLOBE = 1
    Const EFFECT_STONESKIN = 2
    Const EFFECT_STRENGTH = 3

    ''' <summary>
    ''' Action numbers the player programs print, one per turn. The tick rejects anything outside 1
    ''' to 8.
    ''' </summary>
    Const MISSILE = 1
    Const FIREBALL = 2
    Const DAGGER = 3
    Const CROSSBOW = 4
    Const GLOBE = 5
    Const STONESKIN = 6
    Const HEAL = 7
    Const STRENGTH = 8

    ''' <summary>
    ''' Lets the user choose player 1's program. A cancelled dialog leaves the earlier choice in
    ''' place.
    ''' </summary>
    Private Sub ButtonPickFile_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPickFile1.Click

        Dim openFileDialog1 As New OpenFileDialog

        openFileDialog1.InitialDirectory = "."
        openFileDialog1.Filter = "exe files (*.exe)|*.exe|All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.Multiselect = False
        openFileDialog1.RestoreDirectory = True

        If (openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            safeFileName1 = openFileDialog1.SafeFileName
            LabelFileName1.Text = safeFileName1
            fileName1 = openFileDialog1.FileName
        End If


    End Sub

    ''' <summary>
    ''' Same as the player 1 picker, but for player 2's program.
    ''' </summary>
    Private Sub ButtonPickFile2_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPickFile2.Click

        Dim openFileDialog1 As New OpenFileDialog

        openFileDialog1.InitialDirectory = "."
        openFileDialog1.Filter = "exe files (*.exe)|*.exe|All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.Multiselect = False
        openFileDialog1.RestoreDirectory = True

        If (openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            safeFileName2 = openFileDialog1.SafeFileName
            LabelFileName2.Text = safeFileName2
            fileName2 = openFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Start stays disabled until StopMatch or the end of the last duel re-enables it. The log is
    ''' opened before Match so the start messages are recorded.
    ''' </summary>
    Private Sub ButtonStart_Click(sender As System.Object, e As System.EventArgs) Handles ButtonStart.Click
        ButtonStart.Enabled = False
        StartMatchLog()
        Match()
    End Sub

    ''' <summary>
    ''' Reads the duel count and tick interval, resets scores and labels, and launches both
    ''' programs. It sends each program the duel count before enabling the timer that drives the
    ''' turns.
    ''' </summary>
    Private Sub Match()

        process1 = New Process
        process2 = New Process
        Dim startInfo1 As New ProcessStartInfo
        Dim startInfo2 As New ProcessStartInfo

        Try
            ' Both boxes convert implicitly to Integer. Non-numeric text, or an interval below 1,
            ' throws, and the match is abandoned through StopMatch before any process starts.
            numMatches = TextBoxMatches.Text
            TimerMain.Interval = TextBoxSpeed.Text
        Catch ex As Exception
            MessageBox.Show("Cannot start the match. Original error: " & ex.Message)
            StopMatch()
            Exit Sub
        End Try

        resetStats()
        TextBoxConsole1.Text = ""
        TextBoxConsole2.Text = ""

        LabelResult.Text = ""
        LabelScore1.Text = "Player 1 Score: 0"
        LabelScore2.Text = "Player 2 Score: 0"
        LabelTies.Text = "Ties: 0"
        LabelPercent1.Text = "Win Percentage: 0%"
        LabelPercent2.Text = "Win Percentage: 0%"
        LabelHealth1.Text = "Health: 100"
        LabelHealth2.Text = "Health: 100"
        scorePlayer1 = 0
        scorePlayer2 = 0
        scoreTies = 0
        timerTick = 0

        Try

            startInfo1.FileName = fileName1
            startInfo1.RedirectStandardInput = True
            startInfo1.RedirectStandardOutput = True
            ' Outside debug mode, standard error is redirected into the log and the program runs
            ' without a window. With debug checked, the program gets its own console and its
            ' standard error stays there.
            If Not CheckBoxDebug.Checked Then startInfo1.RedirectStandardError = True
            startInfo1.UseShellExecute = False
            If Not CheckBoxDebug.Checked Then
                startInfo1.CreateNoWindow = True
            Else
                startInfo1.CreateNoWindow = False
            End If
            process1.StartInfo = startInfo1
            If Not CheckBoxDebug.Checked Then
                AddHandler process1.ErrorDataReceived, AddressOf ErrorDataHandler
            End If
            ' BeginErrorReadLine can only follow Start, and the handler is attached before it so
            ' the first error lines reach the log.
            process1.Start()
            If Not CheckBoxDebug.Checked Then
                process1.BeginErrorReadLine()
            End If

            startInfo2.FileName = fileName2
            startInfo2.RedirectStandardInput = True
            startInfo2.RedirectStandardOutput = True
            If Not CheckBoxDebug.Checked Then startInfo2.RedirectStandardError = True
            startInfo2.UseShellExecute = False
            If Not CheckBoxDebug.Checked Then
                startInfo2.CreateNoWindow = True
            Else
                startInfo2.CreateNoWindow = False
            End If
            process2.StartInfo = startInfo2
            If Not CheckBoxDebug.Checked Then
                AddHandler process2.ErrorDataReceived, AddressOf ErrorDataHandler
            End If
            process2.Start()
            If Not CheckBoxDebug.Checked Then
                process2.BeginErrorReadLine()
            End If

            ' The duel count is each program's first input line; every later input comes from the
            ' tick handler.
            writeTo(1, numMatches.ToString)
            writeTo(2, numMatches.ToString)

            TimerMain.Enabled = True

        Catch ex As Exception
            MessageBox.Show("Cannot execute file from disk. Original error: " & ex.Message)
        End Try

        AppendTextbox(1, "Match started!")
        AppendTextbox(2, "Match started!")

    End Sub

    ''' <summary>
    ''' Sends one line to a player's standard input and ignores player numbers other than 1 or 2.
    ''' The tick passes Integers here, which convert to text implicitly.
    ''' </summary>
    Private Sub writeTo(player As Integer, content As String)
        If player = 1 Then
            process1.StandardInput.WriteLine(content)
        ElseIf player = 2 Then
            process2.StandardInput.WriteLine(content)
        End If
    End Sub

    ''' <summary>
    ''' Echoes a line to that player's console box and to the log, prefixed with the player number.
    ''' </summary>
    Private Sub AppendTextbox(player As Integer, content As String)
        If player = 1 Then
            TextBoxConsole1.AppendText(content)
            TextBoxConsole1.AppendText(Environment.NewLine)
            TextBoxConsole1.ScrollToCaret()
        ElseIf player = 2 Then
            TextBoxConsole2.AppendText(content)
            TextBoxConsole2.AppendText(Environment.NewLine)
            TextBoxConsole2.ScrollToCaret()
        End If
        LogWrite("Player " + player.ToString + ": " + content)
    End Sub

    ''' <summary>
    ''' Plays one turn: read both actions, apply chosen effects, work out damage and healing, apply
    ''' them, report to both programs, then age effects and settle the duel.
    ''' </summary>
    Private Sub TimerMain_Tick(sender As System.Object, e As System.EventArgs) Handles TimerMain.Tick

        Dim player1pick, player2pick As Integer

        Dim player1inflicts As Integer = 0
        Dim player2inflicts As Integer = 0

        Dim player1healPoint As Integer = 0
        Dim player2healPoint As Integer = 0

        ' ReadLine blocks the UI thread until the player writes a line. It returns Nothing when
        ' the program's output closes, which fails TryParse and stops the match.
        Dim input1 As String = process1.StandardOutput.ReadLine

        ' Player 1 is read and checked before player 2, so a bad player 1 line stops the match
        ' without reading player 2's action.
        If Not Integer.TryParse(input1, player1pick) Then
            AppendTextbox(1, "Invalid output: " + input1)
            StopMatch()
            Exit Sub
        End If
        If player1pick < 1 Or player1pick > 8 Then
            AppendTextbox(1, "Invalid action: " & player1pick)
            StopMatch()
            Exit Sub
        End If
        AppendTextbox(1, getAction(player1pick))

        Dim input2 As String = process2.StandardOutput.ReadLine

        If Not Integer.TryParse(input2, player2pick) Then
            AppendTextbox(2, "Invalid output: " + input2)
            StopMatch()
            Exit Sub
        End If
        If player2pick < 1 Or player2pick > 8 Then
            AppendTextbox(2, "Invalid action: " & player2pick)
            StopMatch()
            Exit Sub
        End If
        AppendTextbox(2, getAction(player2pick))

        'Pick one.

        If player1pick = GLOBE Then
            ' Effects are set before any damage is worked out, so a Globe or Stoneskin picked this
            ' turn already shields against this turn's attack. A count of 5 keeps the effect for
            ' this turn and the next 4; Strength's 6 keeps it for this turn and the next 5.
            player1effect = EFFECT_GLOBE
            player1effectTime = 5
        ElseIf player1pick = STONESKIN Then
            player1effect = EFFECT_STONESKIN
            player1effectTime = 5
        ElseIf player1pick = STRENGTH Then
            ' With no Strength potion left, the pick does nothing and any running effect stays.
            If player1hasStrength > 0 Then
                player1effect = EFFECT_STRENGTH
                player1effectTime = 6
                player1hasStrength -= 1
            End If
        End If
        If player2pick = GLOBE Then
            player2effect = EFFECT_GLOBE
            player2effectTime = 5
        ElseIf player2pick = STONESKIN Then
            player2effect = EFFECT_STONESKIN
            player2effectTime = 5
        ElseIf player2pick = STRENGTH Then
            If player2hasStrength > 0 Then
                player2effect = EFFECT_STRENGTH
                player2effectTime = 6
                player2hasStrength -= 1
            End If
        End If

        ' player1inflicts is damage to player 2 and player2inflicts is damage to player 1. Missile
        ' and Fireball are fully blocked by the target's Globe.
        If player1pick = MISSILE Then
            If Not (player2effect = EFFECT_GLOBE) Then
                player1inflicts = 10
            Else
                player1inflicts = 0
            End If
        ElseIf player1pick = FIREBALL Then
            If Not (player2effect = EFFECT_GLOBE) Then
                ' Rnd lies in [0,1), so Ceiling(Rnd*3) is 1, 2 or 3 with about equal odds. A
                ' result of 2 is a miss, so a fireball lands about two turns in three.
                If Math.Ceiling(Rnd() * 3) = 2 Then
                    player1inflicts = 0
                Else
                    player1inflicts = 15
                End If
            Else
                player1inflicts = 0
            End If
        ElseIf player1pick = DAGGER Then
            ' The dagger's 8 doubles to 16 under Strength and halves under the target's Stoneskin,
            ' so 8 becomes 4 and 16 becomes 8. Every base value is even, so halving into an
            ' Integer stays exact, as with the crossbow's 10 to 5 or 20 to 10.
            player1inflicts = 8
            If player1effect = EFFECT_STRENGTH Then
                player1inflicts *= 2
            End If
            If player2effect = EFFECT_STONESKIN Then
                player1inflicts /= 2
            End If
        ElseIf player1pick = CROSSBOW Then
            player1inflicts = 10
            If player1effect = EFFECT_STRENGTH Then
                player1inflicts *= 2
            End If
            If player2effect = EFFECT_STONESKIN Then
                player1inflicts /= 2
            End If
            ' About one turn in three, the crossbow also costs its own user 5, added to the damage
            ' that user takes this turn.
            If Math.Ceiling(Rnd() * 3) = 2 Then
                player2inflicts += 5
            End If
        ElseIf player1pick = HEAL Then
            If player1hasHealing > 0 Then
                ' Ceiling(Rnd*21) is 1 to 21 except when Rnd returns exactly 0, so a potion
                ' restores 21 to 41. Nothing caps health at 100.
                player1healPoint = Math.Ceiling(Rnd() * 21) + 20
                player1hasHealing -= 1
            End If
        End If

        ' Player 2's rules mirror player 1's, but damage is added with += because player 1's
        ' crossbow may already have put recoil into player2inflicts.
        If player2pick = MISSILE Then
            If Not (player1effect = EFFECT_GLOBE) Then
                player2inflicts += 10
            End If
        ElseIf player2pick = FIREBALL Then
            If Not (player1effect = EFFECT_GLOBE) Then
                If Math.Ceiling(Rnd() * 3) <> 2 Then
                    player2inflicts += 15
                End If
            End If
        ElseIf player2pick = DAGGER Then
            Dim daggerDamage As Integer = 8
            If player2effect = EFFECT_STRENGTH Then
                daggerDamage *= 2
            End If
            If player1effect = EFFECT_STONESKIN Then
                daggerDamage /= 2
            End If
            player2inflicts += daggerDamage
        ElseIf player2pick = CROSSBOW Then
            Dim crossbowDamage As Integer = 10
            If player2effect = EFFECT_STRENGTH Then
                crossbowDamage *= 2
            End If
            If player1effect = EFFECT_STONESKIN Then
                crossbowDamage /= 2
            End If
            player2inflicts += crossbowDamage
            If Math.Ceiling(Rnd() * 3) = 2 Then
                player1inflicts += 5
            End If
        ElseIf player2pick = HEAL Then
            If player2hasHealing > 0 Then
                player2healPoint = Math.Ceiling(Rnd() * 21) + 20
                player2hasHealing -= 1
            End If
        End If

        ' Both players' damage lands at once, so both can fall in the same turn.
        player1health -= player2inflicts
        player1health += player1healPoint
        player2health -= player1inflicts
        player2health += player2healPoint

        ' Player 1 receives eight lines in this order: opponent's action, damage it dealt, and net
        ' damage it took. Net damage is damage minus its own healing, and is negative when the
        ' healing is larger. Then come the opponent-below-50 flag, the opponent's Globe, Stoneskin
        ' and Strength flags as 1 or 0, and the outcome code. The player programs read exactly
        ' this sequence every turn.
        writeTo(1, player2pick)
        writeTo(1, player1inflicts)
        writeTo(1, player2inflicts - player1healPoint)
        LogWrite("Player 1 damaged player 2:" + player1inflicts.ToString)
        LogWrite("Player 2 damaged player 1:" + player2inflicts.ToString)
        LogWrite("Player 1 health:" + player1health.ToString)
        LogWrite("Player 2 health:" + player2health.ToString)
        If player2health < 50 Then
            writeTo(1, 1)
        Else
            writeTo(1, 0)
        End If
        If player2effect = EFFECT_GLOBE Then
            writeTo(1, 1)
        Else
            writeTo(1, 0)
        End If
        If player2effect = EFFECT_STONESKIN Then
            writeTo(1, 1)
        Else
            writeTo(1, 0)
        End If
        If player2effect = EFFECT_STRENGTH Then
            writeTo(1, 1)
        Else
            writeTo(1, 0)
        End If
        ' Outcome codes are from the receiving player's view: 0 the duel goes on, 1 this player
        ' won, 2 this player lost, 3 both fell or the 200th turn ended in a tie. That is why player
        ' 2's block below swaps 1 and 2.
        If player1health <= 0 Then
            If player2health <= 0 Then
                writeTo(1, 3)
            Else
                writeTo(1, 2)
            End If
        ElseIf player2health <= 0 Then
            writeTo(1, 1)
        ElseIf numActions + 1 >= 200 Then
            writeTo(1, 3)
        Else
            writeTo(1, 0)
        End If

        ' Player 2 gets the same eight lines from its own side: player 1's action, its own damage,
        ' its net damage taken and player 1's state.
        writeTo(2, player1pick)
        writeTo(2, player2inflicts)
        writeTo(2, player1inflicts - player2healPoint)
        If player1health < 50 Then
            writeTo(2, 1)
        Else
            writeTo(2, 0)
        End If
        If player1effect = EFFECT_GLOBE Then
            writeTo(2, 1)
        Else
            writeTo(2, 0)
        End If
        If player1effect = EFFECT_STONESKIN Then
            writeTo(2, 1)
        Else
            writeTo(2, 0)
        End If
        If player1effect = EFFECT_STRENGTH Then
            writeTo(2, 1)
        Else
            writeTo(2, 0)
        End If
        If player1health <= 0 Then
            If player2health <= 0 Then
                writeTo(2, 3)
            Else
                writeTo(2, 1)
            End If
        ElseIf player2health <= 0 Then
            writeTo(2, 2)
        ElseIf numActions + 1 >= 200 Then
            writeTo(2, 3)
        Else
            writeTo(2, 0)
        End If

        'cap
        If player1health < 0 Then
            ' Health is clamped only after both reports, so the figures sent are unaffected. The
            ' labels and the end-of-duel check then see 0 rather than a negative value.
            player1health = 0
        End If
        If player2health < 0 Then
            player2health = 0
        End If

        'tick passes
        timerTick += 1
        numActions += 1
        ' Effects age once per turn, and one whose count reaches 0 is cleared before the next turn
        ' reads it.
        player1effectTime -= 1
        player1effectTime = Math.Max(0, player1effectTime)
        If player1effectTime = 0 Then
            player1effect = 0
        End If
        player2effectTime -= 1
        player2effectTime = Math.Max(0, player2effectTime)
        If player2effectTime = 0 Then
            player2effect = 0
        End If

        ' Set when this turn ended the duel and a win or tie was counted.
        Dim result = False
        
        If player1health <= 0 Then
            If player2health <= 0 Then
                result = True
                scoreTies += 1
                LabelResult.Text = "Both are dead!"
                LabelTies.Text = "Ties: " + scoreTies.ToString
            Else
                result = True
                scorePlayer2 += 1
                LabelResult.Text = "Player 2 wins!"
                LabelScore2.Text = "Player 2 Score: " + scorePlayer2.ToString
            End If
        Else
            If player2health <= 0 Then
                result = True
                scorePlayer1 += 1
                LabelResult.Text = "Player 1 wins!"
                LabelScore1.Text = "Player 1 Score: " + scorePlayer1.ToString
            End If
        End If
        ' A duel that reaches 200 turns with both players standing counts as a tie.
        If numActions >= 200 And Not result Then
            result = True
            scoreTies += 1
            LabelResult.Text = "Round ends in a tie!"
            LabelTies.Text = "Ties: " + scoreTies.ToString
        End If

        UpdateLabels()

        If result Then
            LogWrite("= Player 1 Score: " + scorePlayer1.ToString + " =")
            LogWrite("= Player 2 Score: " + scorePlayer2.ToString + " =")
            ' While more duels remain, health, effects, potions and the turn count reset and the
            ' timer keeps running. The same processes then go straight into the next duel.
            If numMatches > 1 Then
                'Next match
                numMatches -= 1
                AppendTextbox(1, "Num of matches left:" + numMatches.ToString)
                AppendTextbox(2, "Num of matches left:" + numMatches.ToString)
                resetStats()
            Else
                'No more matches
                TimerMain.Enabled = False
                ' After the final duel the timer stops, the log closes if enabled, and Start
                ' becomes available again.
                If CheckBoxLog.Checked Then
                    StopMatchLog()
                End If
                ButtonStart.Enabled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps an action number to the text shown in the console boxes. A number outside 1 to 8 comes
    ''' back as "Invalid:" followed by the number.
    ''' </summary>
    Private Function getAction(action As Integer) As String
        If action = MISSILE Then
            Return "Magic Missile"
        ElseIf action = FIREBALL Then
            Return "Fireball"
        ElseIf action = DAGGER Then
            Return "Attack with dagger"
        ElseIf action = CROSSBOW Then
            Return "Attack with crossbow"
        ElseIf action = GLOBE Then
            Return "Globe of Invulnerability"
        ElseIf action = STONESKIN Then
            Return "Stoneskin"
        ElseIf action = HEAL Then
            Return "Healing potion"
        ElseIf action = STRENGTH Then
            Return "Strength potion"
        End If
        Return "Invalid: " + action.ToString
    End Function

    ''' <summary>
    ''' Prepares one duel: full health, no effects, one healing and one strength potion each, and
    ''' turn count zero. Scores are left alone, so totals carry across duels.
    ''' </summary>
    Private Sub resetStats()
        player1health = 100
        player2health = 100
        player1effect = 0
        player1effectTime = 0
        player2effect = 0
        player2effectTime = 0

        player1hasHealing = 1
        player1hasStrength = 1
        player2hasHealing = 1
        player2hasStrength = 1

        numActions = 0
    End Sub

    ''' <summary>
    ''' Ends both player processes when the window closes. Any exception, such as when no match was
    ''' ever started, is ignored, so closing carries on.
    ''' </summary>
    Private Sub FormMain_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If Not process1.HasExited Then process1.Kill()
            process2.Kill()
        Catch ex As Exception
        End Try
        If CheckBoxLog.Checked Then
            StopMatchLog()
        End If

    End Sub

    ''' <summary>
    ''' Sets the result, score, percentage and health labels to their starting text, the same values
    ''' Match writes for each new match.
    ''' </summary>
    Private Sub FormMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LabelResult.Text = ""
        LabelScore1.Text = "Player 1 Score: 0"
        LabelScore2.Text = "Player 2 Score: 0"
        LabelTies.Text = "Ties: 0"
        LabelPercent1.Text = "Win Percentage: 0%"
        LabelPercent2.Text = "Win Percentage: 0%"
        LabelHealth1.Text = "Health: 100"
        LabelHealth2.Text = "Health: 100"
    End Sub

    ''' <summary>
    ''' Win percentages count wins only, not ties, and use integer division, so 2 wins to 1 shows
    ''' 66% and 33%. Until someone wins, the percentage labels keep their old text, which also
    ''' avoids dividing by zero.
    ''' </summary>
    Private Sub UpdateLabels()
        If (scorePlayer1 + scorePlayer2 > 0) Then
            Dim percent1 As Integer = scorePlayer1 * 100 \ (scorePlayer1 + scorePlayer2)
            Dim percent2 As Integer = scorePlayer2 * 100 \ (scorePlayer1 + scorePlayer2)
            LabelPercent1.Text = "Win Percentage: " + percent1.ToString + "%"
            LabelPercent2.Text = "Win Percentage: " + percent2.ToString + "%"
        End If
        LabelHealth1.Text = "Health: " + player1health.ToString
        LabelHealth2.Text = "Health: " + player2health.ToString
    End Sub

    Private Sub ButtonStop_Click(sender As System.Object, e As System.EventArgs) Handles ButtonStop.Click
        StopMatch()
    End Sub

    ''' <summary>
    ''' Stops ticking and resets the duel, then ends the player processes unless debug is checked.
    ''' It then logs the stop, closes the log and re-enables Start. It is reached from the Stop
    ''' button, from bad start settings and from a bad or invalid player line.
    ''' </summary>
    Private Sub StopMatch()
        TimerMain.Enabled = False        
        resetStats()
        If Not CheckBoxDebug.Checked Then
            Try
                If Not process1.HasExited Then process1.Kill()
                process2.Kill()
            Catch ex As Exception
            End Try
        End If
        ' The stop lines are echoed before StopMatchLog so they still reach the log file.
        AppendTextbox(1, "Match stopped!")
        AppendTextbox(2, "Match stopped!")
        If CheckBoxLog.Checked Then
            StopMatchLog()
        End If
        ButtonStart.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens a log named after both programs' file names in the current directory and appends to
    ''' it. If opening fails, later writes fail inside their own Try blocks and are dropped.
    ''' </summary>
    Private Sub StartMatchLog()
        If CheckBoxLog.Checked Then
            Try
                Dim filename As String = "log-" + safeFileName1 + "-" + safeFileName2 + ".txt"
                logFile = My.Computer.FileSystem.OpenTextFileWriter(filename, True)
                logFile.WriteLine("== Log started ==")
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub StopMatchLog()
        If CheckBoxLog.Checked Then
            Try
                ' Takes the same lock as LogWrite, so no standard-error line can be written while
                ' the file is closing.
                SyncLock logFile
                    logFile.WriteLine("== Log stopped ==")
                    logFile.WriteLine(" ")
                    logFile.Close()
                End SyncLock
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LogWrite(line As String)
        If CheckBoxLog.Checked Then
            Try
                ' Standard-error lines are logged from another thread, so writes take turns.
                SyncLock logFile
                    logFile.WriteLine(line)
                    ' Flushing after each line keeps the log complete up to that line even if the
                    ' program ends abruptly.
                    logFile.Flush()
                End SyncLock
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs on a background thread for each line a player writes to standard error. The Nothing
    ''' that marks the end of the stream is skipped, and other lines are logged with the sending
    ''' process's name.
    ''' </summary>
    Private Sub ErrorDataHandler(sendingProcess As Object, e As DataReceivedEventArgs)
        If Not String.IsNullOrEmpty(e.Data) Then
            LogWrite("[" + sendingProcess.ProcessName.ToString + "] " + e.Data)
        End If
    End Sub

End Class
