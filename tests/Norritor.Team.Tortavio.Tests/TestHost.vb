' Test helpers: a host window as the host program joins plugins (an MDI form with a MenuStrip, a
' StatusStrip and a ToolStrip inside a ToolStripPanel), a board that takes clicks and keys the way
' Map delivers them, and a solution counter for checking puzzles.
Imports Norritor.Team.Controls
Imports Norritor.Team.Tortavio.Games.Sudoku

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Serves as both helper interfaces for plugins under test: the main window doubles as the property
''' form, and the timer keeps modal message boxes from stalling a test.
''' </summary>
Friend Class TestHost
    Implements IAppHelper, IPropHelper, IDisposable

    Public Window As New Form()
    Public Menu As New MenuStrip()
    Public Status As New StatusStrip()
    Public Panel As New ToolStripPanel()
    Public Tools As New ToolStrip()
    Public Tabs As New TabControl()
    ''' <summary>
    ''' Polls every 50 ms, so a message box raised during a test closes within about one tick
    ''' instead of blocking the test thread.
    ''' </summary>
    Private WithEvents closer As New Timer()

    Public Sub New()
        Window.IsMdiContainer = True
        Window.Size = New Size(900, 700)
        Status.Items.Add(New ToolStripStatusLabel())
        Panel.Dock = DockStyle.Top
        Panel.Controls.Add(Tools)
        Window.Controls.Add(Panel)
        Window.Controls.Add(Menu)
        Window.Controls.Add(Status)
        Window.Show()
        ' Pumps pending messages so the window and its strips have handles and layout before any
        ' plugin attaches to them.
        Application.DoEvents()
        closer.Interval = 50
        closer.Start()
    End Sub

    ' Answers the message boxes that the game shows, as a user clicking OK would.
    Private Sub closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles closer.Tick
        For Each f As Form In Application.OpenForms
            ' Message box forms are recognised by their type being nested in MessageBox; Exit For
            ' matters because closing a form changes OpenForms during the loop, so at most one is
            ' closed per tick.
            If f.GetType().DeclaringType Is GetType(MessageBox) Then
                f.Close()
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        Window.Dispose()
    End Sub

    Public ReadOnly Property Container() As Form Implements IAppHelper.Container
        Get
            Return Window
        End Get
    End Property
    Public ReadOnly Property MainMenu() As MenuStrip Implements IAppHelper.MainMenu
        Get
            Return Menu
        End Get
    End Property
    Public ReadOnly Property StatusBar() As StatusStrip Implements IAppHelper.StatusBar
        Get
            Return Status
        End Get
    End Property
    Public ReadOnly Property ToolBar() As ToolStrip Implements IAppHelper.ToolBar
        Get
            Return Tools
        End Get
    End Property
    ''' <summary>
    ''' Status text is discarded; the StatusStrip itself is still reachable through StatusBar.
    ''' </summary>
    Public Sub SetStatusText(ByVal text As String) Implements IAppHelper.SetStatusText
    End Sub
    Public ReadOnly Property PropertyForm() As Form Implements IPropHelper.PropertyForm
        Get
            Return Window
        End Get
    End Property
    Public ReadOnly Property PropertyTabControl() As TabControl Implements IPropHelper.PropertyTabControl
        Get
            Return Tabs
        End Get
    End Property
End Class

Friend Class TestBoard
    Inherits SudokuMap

    ''' <summary>
    ''' The puzzle string must hold at least 81 characters in row-major order, with '.' for an empty
    ''' cell, so "8." gives cell 0 the value 8 and cell 1 the value 0; only the givens are marked
    ''' Selected.
    ''' </summary>
    Public Sub New(Optional ByVal puzzle As String = Nothing)
        If puzzle IsNot Nothing Then
            For i As Integer = 0 To 80
                Cells(i).Value = If(puzzle(i) = "."c, 0, Val(puzzle(i)))
                Cells(i).Selected = Cells(i).Value <> 0
            Next
        End If
    End Sub

    Public Sub ClickCell(ByVal index As Integer)
        Dim r As Rectangle = Cells(index).Bounds
        ' Clicking 5 pixels inside the cell's top-left corner makes the board's hit test land on
        ' that cell.
        OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0))
    End Sub

    ' A key reaches the board once, as Map's message filter raises it.
    Public Sub Press(ByVal key As Keys)
        OnKeyDown(New KeyEventArgs(key))
    End Sub

    Public Function Values() As Integer()
        Return Cells.Select(Function(c) c.Value).ToArray()
    End Function
End Class

Friend Module Puzzles
    Public Const Hard As String = "8..........36......7..9.2...5...7.......457.....1...3...1....68..85...1..9....4.."

    ' Counts the solutions of grid up to limit; solution gets the first one found.
    Public Function Solutions(ByVal grid As Integer(), ByVal limit As Integer, ByRef solution As Integer()) As Integer
        ' The first empty cell is found in row-major order; a full grid counts as one solution and
        ' is cloned, because the backtracking below goes on writing into grid.
        Dim i As Integer = Array.IndexOf(grid, 0)
        If i < 0 Then
            solution = CType(grid.Clone(), Integer())
            Return 1
        End If
        Dim count As Integer = 0
        For d As Integer = 1 To 9
            If Fits(grid, i, d) Then
                grid(i) = d
                ' Passing the remaining budget stops the search early: with limit 2, once the
                ' first digit's branch finds 1 solution, later branches may find only 1 more;
                ' resetting grid(i) hands the caller its grid back unchanged.
                count += Solutions(grid, limit - count, solution)
                grid(i) = 0
                If count >= limit Then Exit For
            End If
        Next
        Return count
    End Function

    Public Function Fits(ByVal grid As Integer(), ByVal index As Integer, ByVal d As Integer) As Boolean
        Dim col As Integer = index Mod 9, row As Integer = index \ 9
        For k As Integer = 0 To 8
            ' k walks the 3x3 box holding index; for index 40 (row 4, col 4) b runs from 30 at k=0
            ' to 50 at k=8, and the index itself is skipped so a placed digit does not clash with
            ' itself.
            Dim b As Integer = ((row \ 3) * 3 + k \ 3) * 9 + (col \ 3) * 3 + k Mod 3
            If (grid(row * 9 + k) = d AndAlso row * 9 + k <> index) OrElse (grid(k * 9 + col) = d AndAlso k * 9 + col <> index) OrElse (grid(b) = d AndAlso b <> index) Then Return False
        Next
        Return True
    End Function
End Module
