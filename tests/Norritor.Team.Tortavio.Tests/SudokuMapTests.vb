' Tests SudokuMap through TestBoard objects, built either by Initialize or from an 81-character
' row-major string with '.' for an empty cell. Solutions serves as the independent check: its
' return value is compared with expected solution counts, and its out argument supplies a solution
' to type or compare. The tests cover generated puzzles of each level, typing with clicks and
' keys, the DisableInvalidValue check, one-step and full solving, and the exceptions on
' contradictory boards.
Imports Norritor.Team.Tortavio.Games.Sudoku

Public Class SudokuMapTests

    <Fact>
    Public Sub PuzzleOfEachLevelHasItsGivensAndOneSolution()
        ' Only levels 1 to 3 have fixed counts. Level 4 is checked only for having fewer givens
        ' than level 3.
        Dim givens As Integer() = {40, 34, 28}
        Dim previous As Integer = 81
        For level As Integer = 1 To 4
            Dim board As New TestBoard()
            board.Initialize(level)
            Dim values As Integer() = board.Values()
            Dim count As Integer = 0
            For i As Integer = 0 To 80
                Assert.Equal(values(i) <> 0, board.Cells(i).Selected)
                If values(i) <> 0 Then count += 1
            Next
            If level < 4 Then Assert.Equal(givens(level - 1), count) Else Assert.True(count < previous)
            previous = count
            Assert.Equal(level, board.Level)
            ' A count of 1 under limit 2 proves the puzzle has exactly one solution.
            Assert.Equal(1, Solutions(values, 2, Nothing))
        Next
    End Sub

    <Fact>
    Public Sub TypingSolutionRaisesSolvedOnce()
        Using form As New Form()
            Dim board As New TestBoard()
            form.Controls.Add(board)
            form.Show()
            board.Initialize(1)
            Dim solution As Integer() = Nothing
            Solutions(board.Values(), 1, solution)
            Dim solved As Integer = 0
            AddHandler board.Solved, Sub() solved += 1
            For i As Integer = 0 To 80
                If board.Cells(i).Value = 0 Then
                    board.ClickCell(i)
                    Application.DoEvents()
                    ' Key D0 plus the digit gives that digit's key code.
                    board.Press(Keys.D0 + solution(i))
                End If
            Next
            Assert.Equal(solution, board.Values())
            ' Solved fires once, when the last empty cell is filled, not on each earlier key.
            Assert.Equal(1, solved)
        End Using
    End Sub

    <Fact>
    Public Sub KeysSetAndClearButNeverOverwriteGiven()
        ' As the asserts show, Hard has a given 8 in cell 0 and an empty cell 1.
        Dim board As New TestBoard(Hard)
        board.ClickCell(1)
        board.Press(Keys.NumPad4)
        Assert.Equal(4, board.Cells(1).Value)
        board.Press(Keys.Delete)
        Assert.Equal(0, board.Cells(1).Value)
        board.ClickCell(0)
        board.Press(Keys.D5)
        ' Cell 0 is a given, so the 5 is ignored.
        Assert.Equal(8, board.Cells(0).Value)
    End Sub

    <Fact>
    Public Sub DisableInvalidValueRefusesClash()
        Dim board As New TestBoard(Hard)
        board.ClickCell(1)
        board.DisableInvalidValue = True
        ' Refused because cell 0, in the same row, already holds 8.
        board.Press(Keys.D8)
        Assert.Equal(0, board.Cells(1).Value)
        board.DisableInvalidValue = False
        board.Press(Keys.D8)
        Assert.Equal(8, board.Cells(1).Value)
    End Sub

    <Fact>
    Public Sub OneStepFillsExactlyOneForcedCell()
        Dim board As New TestBoard("53..7....6..195....98....6.8...6...34..8.3..17...2...6.6....28....419..5....8..79")
        Dim before As Integer() = board.Values()
        Dim solution As Integer() = Nothing
        Solutions(board.Values(), 1, solution)
        ' True means a forced cell was found and filled.
        Assert.True(board.SolvePuzzle(True))
        Dim after As Integer() = board.Values()
        Dim changed As New List(Of Integer)
        For i As Integer = 0 To 80
            If after(i) <> before(i) Then changed.Add(i)
        Next
        Assert.Single(changed)
        ' The only changed cell holds the digit from the reference solution.
        Assert.Equal(solution(changed(0)), after(changed(0)))
    End Sub

    <Fact>
    Public Sub SolverAndBruteForceSolveHardPuzzle()
        Dim board As New TestBoard(Hard)
        Dim solved As Integer = 0
        AddHandler board.Solved, Sub() solved += 1
        Dim solution As Integer() = Nothing
        Solutions(board.Values(), 1, solution)
        ' False means forced moves alone left empty cells on Hard, so Solved is not raised yet.
        Assert.False(board.SolvePuzzle(False))
        board.BruteForce()
        Assert.Equal(solution, board.Values())
        Assert.Equal(1, solved)
    End Sub

    <Fact>
    Public Sub ContradictoryBoardThrows()
        ' Two 5s in row 0 fail the contradiction check before any solving starts.
        Dim clash As New TestBoard("55" & New String("."c, 79))
        Assert.ThrowsAny(Of Exception)(Function() clash.SolvePuzzle(False))
        ' No digit is left for the first cell: 1-8 stand in its row, 9 in its column.
        Dim stuck As New TestBoard(".12345678" & "9" & New String("."c, 71))
        Assert.ThrowsAny(Of Exception)(Function() stuck.SolvePuzzle(True))
        Assert.ThrowsAny(Of Exception)(Sub() stuck.BruteForce())
    End Sub
End Class
