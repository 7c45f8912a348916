' Runs the Sudoku plugin inside a TestHost. Each test starts from reset settings and an activated
' plugin, and Dispose deactivates the plugin and disposes the host. Tests open the game window
' through the host's tool button and drive menu items by their texts. They cover the game window,
' level choice, saving records, settings bound to the board, plugin images, settings tabs, the
' About window and the results list. Helpers reach protected members through reflection to play
' the last move as a player would.
Imports Norritor.Team.Core
Imports Norritor.Team.Tortavio.Controls
Imports Norritor.Team.Tortavio.Forms
Imports Norritor.Team.Tortavio.Games.Sudoku
Imports Norritor.Team.Tortavio.Plugins
Imports Norritor.Team.Tortavio.Properties

Public Class SudokuPluginTests
    Implements IDisposable

    Private host As New TestHost()
    Private plugin As Sudoku

    Public Sub New()
        ' Resetting before the plugin is built keeps settings and results changed by one test out
        ' of the next.
        Settings.Default.Reset()
        plugin = New Sudoku(host)
        plugin.Activate()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        plugin.Deactivate()
        host.Dispose()
    End Sub

    Private Function Open() As Form
        ' The first tool button is the plugin's only one, as the first test checks, and clicking
        ' it opens the game as an MDI child.
        host.Tools.Items(0).PerformClick()
        Application.DoEvents()
        Return host.Window.MdiChildren(0)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' Searches nested controls and takes the first match. An empty result throws on the index.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ' An item of the «Судоку» menu, which the game window merges into the host's menu.
    Private Function Item(ByVal ParamArray path As String()) As ToolStripMenuItem
        Dim items As ToolStripItemCollection = host.Menu.Items
        Dim found As ToolStripMenuItem = Nothing
        For Each text As String In path
            ' Walks nested drop-down menus by item text; First throws if an item is missing.
            found = items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = text)
            items = found.DropDownItems
        Next
        Return found
    End Function

    Private Function NewGame(ByVal form As Form) As SudokuMap
        Item("Судоку", "Новая игра").PerformClick()
        Return Find(Of SudokuMap)(form, "Game")
    End Function

    ' Fills the board with its solution but the last empty cell, then clicks that cell and types
    ' its digit, as a player finishing the game.
    Private Shared Sub FinishByTyping(ByVal game As SudokuMap)
        Dim values As Integer() = game.Cells.Select(Function(c) c.Value).ToArray()
        Dim solution As Integer() = Nothing
        Solutions(values, 1, solution)
        ' Cells before the last empty one are set directly, bypassing OnKeyDown, so only the final
        ' typed digit can complete the board.
        Dim last As Integer = Array.LastIndexOf(values, 0)
        For i As Integer = 0 To last - 1
            game.Cells(i).Value = solution(i)
        Next
        Dim r As Rectangle = game.Cells(last).Bounds
        ' Raises the protected OnMouseClick five pixels inside the cell so the board receives a
        ' click there.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(game, New Object() {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0)})
        Application.DoEvents()
        ' Message 256 is the Windows key-down message, with the key code in wParam. It is fed to
        ' the board's PreFilterMessage as if it came from the message loop.
        Dim m As Message = Message.Create(IntPtr.Zero, 256, New IntPtr(Keys.D0 + solution(last)), IntPtr.Zero)
        game.PreFilterMessage(m)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ButtonOpensGameWindowAndDeactivateClosesIt()
        Assert.Equal(1, host.Tools.Items.Count)
        Dim button As ToolStripItem = host.Tools.Items(0)
        Dim form As Form = Open()
        Assert.IsType(Of frmSudoku)(form)
        ' While the game window is open, the button stays disabled, so a second window cannot be
        ' opened.
        Assert.False(button.Enabled)
        form.Close()
        Assert.True(button.Enabled)
        form = Open()
        plugin.Deactivate()
        ' Deactivate closes an open game window and removes its button.
        Assert.True(form.IsDisposed)
        Assert.Empty(host.Tools.Items)
    End Sub

    <Fact>
    Public Sub NewGameFillsBoardAtCheckedLevel()
        Dim form As Form = Open()
        Item("Судоку", "Уровень сложности", "Сложный").PerformClick()
        Dim game As SudokuMap = NewGame(form)
        Assert.Equal(3, Settings.Default.Level)
        Assert.Equal(3, game.Level)
        ' Level 3 gives 28 given cells.
        Assert.Equal(28, game.Cells.Where(Function(c) c.Selected).Count())
    End Sub

    <Fact>
    Public Sub SolvedGameWithoutHintsStoresRecord()
        Dim form As Form = Open()
        FinishByTyping(NewGame(form))
        Assert.True(Find(Of Panel)(form, "panelRecord").Visible)
        Find(Of TextBox)(form, "textUserName").Text = "Иван"
        Find(Of Button)(form, "btnOK").PerformClick()
        ' One record at level 1, the level in effect after the reset. Its value holds the elapsed
        ' ticks, so it is positive.
        Dim record As Result = Assert.Single(Settings.Default.Results)
        Assert.Equal(1, record.Level)
        Assert.Equal("Иван", record.Name)
        Assert.True(CLng(record.Value) > 0)
    End Sub

    <Fact>
    Public Sub NoRecordWithHintsOrAfterSolve()
        ' MenuSolve makes the Решить item available for the second half of the test.
        Settings.Default.UseHints = True
        Settings.Default.MenuSolve = True
        Dim form As Form = Open()
        FinishByTyping(NewGame(form))
        Assert.False(Find(Of Panel)(form, "panelRecord").Visible)

        Settings.Default.UseHints = False
        Dim game As SudokuMap = NewGame(form)
        Item("Судоку", "Решить").PerformClick()
        ' Solving from the menu fills every cell, but no record is offered.
        Assert.DoesNotContain(0, game.Cells.Select(Function(c) c.Value))
        Assert.False(Find(Of Panel)(form, "panelRecord").Visible)
    End Sub

    <Fact>
    Public Sub StartAgainKeepsGivenCells()
        Settings.Default.MenuStartAgain = True
        Dim form As Form = Open()
        Dim game As SudokuMap = NewGame(form)
        Dim given As Integer() = game.Cells.Select(Function(c) c.Value).ToArray()
        ' Writing straight to an empty cell simulates a typed digit that restarting must clear.
        game.Cells.First(Function(c) c.Value = 0).Value = 5
        Item("Судоку", "Начать заново").PerformClick()
        ' Restarting restores exactly the given values and empties typed ones.
        Assert.Equal(given, game.Cells.Select(Function(c) c.Value).ToArray())
    End Sub

    <Fact>
    Public Sub SettingChangeIsSeenOnBoard()
        Dim form As Form = Open()
        Dim game As SudokuMap = Find(Of SudokuMap)(form, "Game")
        Settings.Default.BlockColor = Color.Navy
        Settings.Default.UseHints = True
        ' Changes to settings reach the already open board without reopening it.
        Assert.Equal(Color.Navy, game.BlockColor)
        Assert.True(game.UseHints)
    End Sub

    <Fact>
    Public Sub ImageIsApp16OrScaledApp64()
        Assert.Equal(Resources.App16.Size, plugin.Image(ImageSize.Small).Size)
        For Each size As ImageSize In New ImageSize() {ImageSize.Normal, ImageSize.Large, ImageSize.Great}
            ' Larger sizes are square, with a side equal to the enum's numeric value.
            Assert.Equal(New Size(size, size), plugin.Image(size).Size)
        Next
        Assert.Equal(New Size(64, 64), Resources.App64.Size)
    End Sub

    <Fact>
    Public Sub InitPropertyMovesSettingsTabs()
        plugin.InitProperty(host)
        ' After InitProperty, the host's tabs read Вид then Hints.
        Assert.Equal(New String() {"Вид", "Hints"}, host.Tabs.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
    End Sub

    <Fact>
    Public Sub AboutShowsVersionAndCopyright()
        Using about As New frmAbout()
            ' Load only: Shown would start the picture effect on a thread of its own.
            GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(about, New Object() {EventArgs.Empty})
            Assert.EndsWith("1.0.0.0", Find(Of Label)(about, "labelVersion").Text)
            Assert.Equal("Copyright © TORTAVIO, 2008", Find(Of Label)(about, "labelCopyright").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AboutClosedWhileEffectPlaysEndsItQuietly()
        Dim about As New frmAbout()
        about.Show()
        Dim box As ImageEx = Find(Of ImageEx)(about, "imageEx1")
        ' Plays an effect as ShowEffect's worker thread does, on a thread that keeps what it throws.
        Dim failure As Exception = Nothing
        Dim worker As New Threading.Thread(
            Sub()
                Try
                    ' Runs the UpDown effect on a worker thread. Reflection wraps any exception in
                    ' TargetInvocationException, so the inner exception is kept.
                    GetType(ImageEx).GetMethod("doWork", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, New Object() {ImageEffects.UpDown})
                Catch ex As Reflection.TargetInvocationException
                    failure = ex.InnerException
                End Try
            End Sub)
        worker.Start()
        For i As Integer = 1 To 20
            ' Pumping messages lets the effect run for a while before the window closes under it.
            Application.DoEvents()
        Next
        about.Close()
        ' Pumping instead of joining keeps the UI thread processing messages until the worker
        ' ends.
        While worker.IsAlive
            Application.DoEvents()
        End While
        ' Closing mid-effect must let the effect end without an exception.
        Assert.Null(failure)
    End Sub

    <Fact>
    Public Sub ResultsListRecordsUnderTheirLevels()
        Settings.Default.Results = New ResultCollection()
        Settings.Default.Results.Add(New Result() With {.Level = 1, .Name = "Иван", .Value = New TimeSpan(0, 1, 2, 3, 456).Ticks, .Date = New Date(2008, 1, 5)})
        Settings.Default.Results.Add(New Result() With {.Level = 3, .Name = "Петр", .Value = TimeSpan.FromSeconds(75).Ticks, .Date = New Date(2008, 2, 1)})
        Using results As New frmResults()
            Dim rows As String()() = results.listResults.Items.Cast(Of ListViewItem)() _
                .Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).Take(3).ToArray()).ToArray()
            ' 1 h 2 min 3 s 456 ms is shown with tenths as 01:02:03.4.
            Assert.Equal(New String() {"Легкий", "Иван", "01:02:03.4"}, rows(0))
            ' A level with no record shows blank name and time.
            Assert.Equal(New String() {"Нормальный", "", ""}, rows(1))
            Assert.Equal(New String() {"Сложный", "Петр", "00:01:15.0"}, rows(2))
            Assert.Equal(New String() {"Экстрим", "", ""}, rows(3))
        End Using
    End Sub
End Class
