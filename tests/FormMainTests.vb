Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Drives the referee's window as a user does: Pick Player answered in its file dialog, then Start
' Match, with the messages pumped until the match ends. Each test runs in a temporary working
' directory, where the log is written.
Public Class FormMainTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly form As New FormMain

    Public Sub New()
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    ' Clicks a button that opens a modal dialog, and hands the dialog to answer once it is open.
    Private Sub ClickAndAnswer(button As Button, answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot form)
                                   If dialog IsNot Nothing Then
                                       timer.Enabled = False
                                       answer(dialog)
                                   End If
                               End Sub
        form.Show()
        button.PerformClick()
        timer.Dispose()
    End Sub

    ' Types the file's path into the dialog of Pick Player 1 or 2 and clicks Open.
    Private Sub Pick(player As Integer, file As String)
        ClickAndAnswer(If(player = 1, form.ButtonPickFile1, form.ButtonPickFile2),
                       Sub(dialog)
                           dialog.ActiveControl.Text = file
                           CType(dialog.AcceptButton, Button).PerformClick()
                       End Sub)
    End Sub

    ' Writes a contestant that reads the duel count, then each turn plays the next of its moves (the
    ' last one over and over), writes it to standard error too, reads the eight answer lines, and
    ' exits when the outcome is not 0. The moves are put after "set --" in the script.
    Private Function Scripted(name As String, moves As String) As String
        Dim file As String = Path.Combine(folder, name)
        IO.File.WriteAllText(file, "#!/bin/sh" & vbLf & "read duels" & vbLf & "set -- " & moves & vbLf &
            "while :; do echo $1; echo $1 >&2; [ $# -gt 1 ] && shift; for i in 1 2 3 4 5 6 7 8; do read r || exit; done; [ $r = 0 ] || exit; done" & vbLf)
        Process.Start("chmod", "+x " & file).WaitForExit()
        Return file
    End Function

    Private Sub Pump(seconds As Double, Optional done As Func(Of Boolean) = Nothing)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until (done IsNot Nothing AndAlso done()) OrElse Date.Now > deadline
            Application.DoEvents()
        Loop
    End Sub

    ' Clicks Start Match and pumps messages until it is enabled again.
    Private Sub Play(duels As Integer)
        form.TextBoxMatches.Text = duels.ToString
        form.ButtonStart.PerformClick()
        Pump(60, Function() form.ButtonStart.Enabled)
        Assert.True(form.ButtonStart.Enabled, "the match did not end")
    End Sub

    ' Picks two scripted contestants and plays one duel between them.
    Private Sub Duel(moves1 As String, moves2 As String)
        Pick(1, Scripted(moves1.Replace(" ", "") & "-1", moves1))
        Pick(2, Scripted(moves2.Replace(" ", "") & "-2", moves2))
        Play(1)
    End Sub

    ' Starts a duel of globes against missiles, which lasts 200 turns, at 50 milliseconds a turn,
    ' and lets it run for a second.
    Private Sub StartLongDuel()
        Pick(1, Scripted("globe", "5"))
        Pick(2, Scripted("missile", "1"))
        form.TextBoxSpeed.Text = "50"
        form.ButtonStart.PerformClick()
        Pump(1)
    End Sub

    Private Function Contestant(player As Integer) As Process
        Return GetType(FormMain).GetField("process" & player, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Private Function Ended(player As Integer) As Boolean
        Return Contestant(player).WaitForExit(5000)
    End Function

    ' Clicks the button and returns the text of the message box that it shows.
    Private Function Message(button As Button) As String
        Dim text As String = Nothing
        ClickAndAnswer(button, Sub(box)
                                   text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                                   box.Close()
                               End Sub)
        Return text
    End Function

    ' The log of the picked pair, from its last start on.
    Private Function Log() As String
        Dim text As String = File.ReadAllText(Path.Combine(folder, "log-" & form.LabelFileName1.Text & "-" & form.LabelFileName2.Text & ".txt"))
        Return text.Substring(text.LastIndexOf("== Log started =="))
    End Function

    <Fact>
    Public Sub StartOpensTheWindow()
        Dim application As New Global.ArenaTournament.My.MyApplication
        Dim type As Type = application.GetType()
        type.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(application, Nothing)
        Dim main As FormMain = type.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(application)
        main.Show()
        Assert.Equal("Duel of the Fates Tournament 1.4", main.Text)
        Assert.NotNull(main.PictureBoxFates.Image)
        Assert.Equal("", main.LabelResult.Text)
        Assert.Equal("Player 2 Score: 0", main.LabelScore2.Text)
        Assert.Equal("Ties: 0", main.LabelTies.Text)
        Assert.Equal("Win Percentage: 0%", main.LabelPercent1.Text)
        Assert.Equal("Health: 100", main.LabelHealth2.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub TournamentBetweenTwoStandIns()
        Dim standIn As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Contestant.exe")
        Pick(1, standIn)
        Pick(2, standIn)
        Assert.Equal("Contestant.exe", form.LabelFileName1.Text)
        Assert.Equal("Contestant.exe", form.LabelFileName2.Text)
        Play(5)
        Dim wins1 As Integer = form.LabelScore1.Text.Split(" "c).Last
        Dim wins2 As Integer = form.LabelScore2.Text.Split(" "c).Last
        Dim ties As Integer = form.LabelTies.Text.Split(" "c).Last
        Assert.Equal(5, wins1 + wins2 + ties)
        Assert.Equal("Num of matches left:1", form.TextBoxConsole1.Lines.Last(Function(line) line.StartsWith("Num")))
        Dim text As String = Log()
        Assert.Contains("Player 2: ", text)
        Assert.Matches("\[\S+\] Duel 1 over", text)
        Assert.EndsWith("== Log stopped ==" & Environment.NewLine & " " & Environment.NewLine, text)
    End Sub

    <Fact>
    Public Sub RulesOfTheTurns()
        ' Dagger against missile: 8 damage a turn against 10.
        Duel("3", "1")
        Assert.Equal("Player 2 wins!", form.LabelResult.Text)
        Assert.Equal("Health: 0", form.LabelHealth1.Text)
        Assert.Equal("Health: 20", form.LabelHealth2.Text)
        Assert.Equal("Win Percentage: 100%", form.LabelPercent2.Text)

        ' Strength doubles the dagger for the five turns after it is drunk, stoneskin halves it.
        Duel("8 3", "5 5 6")
        Assert.Equal({0, 16, 8, 8, 8, 8, 4}, Log().Split({vbCrLf, vbLf}, StringSplitOptions.None).
            Where(Function(line) line.StartsWith("Player 1 damaged player 2:")).Take(7).Select(Function(line) CInt(line.Split(":"c)(1))))
        Assert.Equal("Player 1 wins!", form.LabelResult.Text)

        ' A globe stops missiles, and 200 turns make a tie, which ends both scripts with outcome 3.
        Duel("5", "1")
        Assert.Equal("Health: 100", form.LabelHealth1.Text)
        Assert.Equal("Round ends in a tie!", form.LabelResult.Text)
        Assert.Equal("Ties: 1", form.LabelTies.Text)
        Assert.Equal(200, Log().Split({"Player 2: Magic Missile"}, StringSplitOptions.None).Length - 1)
        Assert.True(Ended(1) And Ended(2))

        ' A fall on the 200th turn is a win and no tie: 13 daggers after 187 missiles.
        Duel("5", String.Concat(Enumerable.Repeat("1 ", 187)) & "3")
        Assert.Equal("Player 2 wins!", form.LabelResult.Text)
        Assert.Equal("Ties: 0", form.LabelTies.Text)
    End Sub

    <Fact>
    Public Sub ContestantFaultsStopTheMatch()
        Duel("abc", "3")
        Assert.Contains("Invalid output: abc", form.TextBoxConsole1.Text)
        Assert.True(Ended(1) And Ended(2))

        Duel("1.5", "3")
        Assert.Contains("Invalid output: 1.5", form.TextBoxConsole1.Text)

        Duel("3", "9")
        Assert.Contains("Invalid action: 9", form.TextBoxConsole2.Text)

        ' Player 1 closes its output: player 2 is ended too.
        Duel("; exit", "3")
        Assert.EndsWith("Invalid output: " & Environment.NewLine & "Match stopped!" & Environment.NewLine, form.TextBoxConsole1.Text)
        Assert.True(Ended(2))

        ' An empty duel count is reported, and Start Match can be clicked again.
        form.TextBoxMatches.Text = ""
        Assert.StartsWith("Cannot start the match. Original error: ", Message(form.ButtonStart))
        Assert.True(form.ButtonStart.Enabled)

        Dim notes As String = Path.Combine(folder, "notes.txt")
        File.WriteAllText(notes, "not a program")
        Pick(1, notes)
        form.TextBoxMatches.Text = "1"
        Assert.StartsWith("Cannot execute file from disk. Original error: ", Message(form.ButtonStart))
    End Sub

    <Fact>
    Public Sub StopMatchEndsBothProgramsUnlessDebugging()
        StartLongDuel()
        Assert.Equal(50, form.TimerMain.Interval)
        form.ButtonStop.PerformClick()
        Assert.False(form.TimerMain.Enabled)
        Assert.True(Ended(1) And Ended(2))
        Assert.Contains("[", Log())

        form.CheckBoxDebug.Checked = True
        StartLongDuel()
        form.ButtonStop.PerformClick()
        Assert.False(Contestant(1).HasExited Or Contestant(2).HasExited)
        Contestant(1).Kill()
        Contestant(2).Kill()
        Assert.DoesNotContain("[", Log())
    End Sub

    <Fact>
    Public Sub EnableLogOffWritesNoLog()
        form.CheckBoxLog.Checked = False
        Duel("3", "1")
        Assert.Empty(Directory.GetFiles(folder, "log-*"))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowEndsBothPrograms()
        StartLongDuel()
        form.Close()
        Assert.True(Ended(1) And Ended(2))
        Assert.EndsWith("== Log stopped ==" & Environment.NewLine & " " & Environment.NewLine, Log())
    End Sub

End Class
