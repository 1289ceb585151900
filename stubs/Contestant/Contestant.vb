' A stand-in contestant for the referee: it speaks the referee's protocol and picks its moves at
' random. It reads the number of duels; each turn it writes a move from 1 to 8 and reads the eight
' lines that answer it. A duel is over when the outcome (the eighth line) is not 0.
Module Contestant

    Sub Main()
        Dim random As New Random(Process.GetCurrentProcess().Id Xor Environment.TickCount)
        Dim duels As Integer = Integer.Parse(Console.ReadLine())
        For duel As Integer = 1 To duels
            Dim outcome As Integer = 0
            Dim turns As Integer = 0
            Do While outcome = 0
                Console.WriteLine(random.Next(1, 9))
                Console.Out.Flush()
                Dim answer As String = Nothing
                For line As Integer = 1 To 8
                    answer = Console.ReadLine()
                Next
                outcome = Integer.Parse(answer)
                turns += 1
            Loop
            Console.Error.WriteLine("Duel " & duel & " over after " & turns & " turns, outcome " & outcome)
        Next
    End Sub

End Module
