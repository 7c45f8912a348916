' Runs a Sudoku game inside a host application's window: it starts boards at a chosen level, times
' play with a stopwatch and handles menu commands dispatched by the numbers in their tags. The
' shared default settings object controls which menu items are visible, refreshes the board's
' bindings and decides whether a game counts as hinted. A hinted game is never offered as a
' record. When the board raises Solved, the time is compared with the stored best for that level,
' and a panel collects a name that btnOK_Click writes to the results. Activating or deactivating
' the form merges or reverts its menus in the host, and closing it removes its toolbar and saves
' the settings.
Imports Norritor.Team.Controls
Imports Norritor.Team.Core
Imports Norritor.Team.Tortavio.Properties
Imports Norritor.Team.Tortavio.Games.Sudoku

Namespace Forms
	Friend Class frmSudoku
		Dim watcher As Stopwatch = New Stopwatch()
		Dim m_Settings As Settings = Settings.Default
        Private m_Plugin As Norritor.Team.Core.NorritorTeamPlugin
		Private AppHelper As IAppHelper
        Private initButton As ToolStripItem
        Private rootMenu As ToolStripMenuItem
        ''' <summary>
        ''' This is the level passed to Game.Initialize. Only LevelChanged assigns it, so it stays 1
        ''' until a level item's check handler runs.
        ''' </summary>
        Dim level As Integer = 1
        ''' <summary>
        ''' StartNewGame recomputes this flag. Settings changes can only raise it, and Solve,
        ''' OneStep and StartAgain set it true, so once a game is hinted it stays hinted until the
        ''' next new game.
        ''' </summary>
        Private isHint As Boolean
        ''' <summary>
        ''' Gates Solve, OneStep and StartAgain. It is cleared when the board reports Solved.
        ''' </summary>
        Private IsGameStarted As Boolean

        Public Sub New(ByVal initButton As ToolStripItem, ByVal plugin As Norritor.Team.Core.NorritorTeamPlugin)
            InitializeComponent()
			Me.Icon = Icon.FromHandle(Resources.App16.GetHicon())
            Me.initButton = initButton
            Me.m_Plugin = plugin
            Me.AppHelper = plugin.AppHelper
			AddHandler Me.Game.Solved,AddressOf Me.Game_Solved
			AddHandler m_Settings.PropertyChanged,AddressOf Me.settings_PropertyChanged
            InitControls()
        End Sub

        ''' <summary>
        ''' Runs for any setting change, so menu visibility is reapplied even when an unrelated
        ''' property changed.
        ''' </summary>
        Private Sub settings_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            menuSolve.Visible = m_Settings.MenuSolve
            menuOneStep.Visible = m_Settings.MenuOneStep
            mnuStartAgain.Visible = m_Settings.MenuStartAgain
            ' The board's binding of the changed setting reads it (Mono's Binding does not follow
            ' PropertyChanged).
            Dim binding As Binding = Game.DataBindings(e.PropertyName)
            If binding IsNot Nothing Then
                binding.ReadValue()
            End If
            ' Turning a hint setting on mid-game marks the game hinted. Turning it off later does
            ' not clear the flag.
            If Not isHint Then
                isHint = IsHintedGame()
            End If
        End Sub

        Private Sub Game_Solved(ByVal sender As Object, ByVal e As EventArgs)
            IsGameStarted = False
            watcher.Stop()
            Dim elapsed As TimeSpan = watcher.Elapsed
            Dim solvedStr As String = If(isHint, "Готово!", "Поздравляем, Вы выиграли!")
            solvedStr &= vbCrLf & "Время игры: " 
			' Milliseconds are integer-divided by 100 to give tenths, so 1 h 2 min 3.456 s shows
			' as 01:02:03.4.
			solvedStr &= String.Format("{0}:{1}:{2}.{3}",elapsed.Hours.ToString("00"),elapsed.Minutes.ToString("00"),elapsed.Seconds.ToString("00"),(elapsed.Milliseconds \ 100).ToString())
            MessageBox.Show(solvedStr, "Судоку", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If Not isHint Then
                Dim record As Result = Nothing
                If m_Settings.Results Is Nothing Then
                    m_Settings.Results = New ResultCollection()
                End If
                ' Only the first result for this level is used, so the collection holds one best
                ' time per level.
                For Each r As Result In m_Settings.Results
                    If r.Level = Game.Level Then
                        record = r
                        Exit For
                    End If
                Next
                ' Result.Value holds ticks, and lower is better. A level with no entry always
                ' qualifies. The button's Tag carries the level and time to btnOK_Click, because
                ' the name is entered after this handler returns.
                If record Is Nothing OrElse elapsed.Ticks < CLng(record.Value) Then
                    btnOK.Tag = New Object() {Game.Level, elapsed}
                    textUserName.Text = ""
                    btnOK.Enabled = False
                    panelRecord.Visible = True
                End If
            End If
        End Sub

		''' <summary>
		''' Disables the host button that opened the form; FormClosed enables it again.
		''' </summary>
		Private Sub InitControls()
            If Not initButton Is Nothing Then
                initButton.Enabled = False
            End If
            If m_Settings.Results Is Nothing Then
                m_Settings.Results = New ResultCollection()
            End If
			For Each item As ToolStripMenuItem In mnuLevel.DropDownItems
				' A level item is checked when its Tag text equals the saved level.
				If item.Tag.ToString()=m_Settings.Level.ToString() Then
					item.Checked = True
				End If
			Next
			menuSolve.Visible = m_Settings.MenuSolve
			menuOneStep.Visible = m_Settings.MenuOneStep
			mnuStartAgain.Visible = m_Settings.MenuStartAgain
			isHint = IsHintedGame()
			m_Plugin.AppendToolBar(toolStrip1)
		End Sub

        Private Sub ShowTools(ByVal show As Boolean)
            toolStrip1.Enabled = show
        End Sub

        ''' <summary>
        ''' Any one of the three assistance settings makes a game hinted.
        ''' </summary>
        Private Function IsHintedGame() As Boolean
            Return m_Settings.DisableInvalidValue OrElse m_Settings.UseHints OrElse m_Settings.ShowOneValueCell
        End Function

        ''' <summary>
        ''' The level name comes from the last checked item. If none is checked, it stays Nothing
        ''' and the status text simply omits it.
        ''' </summary>
        Private Sub StartNewGame(ByVal sender As Object, ByVal e As EventArgs)
            isHint = IsHintedGame()
            IsGameStarted = True
            Dim levelName As String = Nothing
            ' The stopwatch is reset before the board is generated and started after, so
            ' generation time is not counted.
            watcher.Reset()
            For Each item As ToolStripMenuItem In mnuLevel.DropDownItems
                If item.Checked Then
                    levelName = item.Text
                End If
            Next
			AppHelper.Container.Cursor = Cursors.WaitCursor
			SetStatus("Генерация новой карты. Уровень сложности: " + levelName + " ...")
			Game.Initialize(level)
			SetStatus("Готово")
			AppHelper.Container.Cursor = Cursors.Default
			watcher.Start()
		End Sub
		
		''' <summary>
		''' DoEvents lets the label repaint before the blocking Game.Initialize call that follows.
		''' </summary>
		Private Sub SetStatus(ByVal text As String)
			statusLabel.Text = If(text Is Nothing,string.Empty,text)
			statusLabel.Invalidate
			Application.DoEvents()
		End Sub


        ''' <summary>
        ''' Acts only when the sender becomes checked, then unchecks the others, so the items behave
        ''' like radio buttons. Integer.Parse throws if the Tag is not numeric. The new level takes
        ''' effect at the next StartNewGame, not in the current game.
        ''' </summary>
        Private Sub LevelChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim checkedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
			If checkedItem.Checked Then
				level = Integer.Parse(checkedItem.Tag.ToString())
				m_Settings.Level = level
				statusLevel.Text = checkedItem.Text.ToUpper()
				For Each item As ToolStripMenuItem In mnuLevel.DropDownItems
					If item IsNot checkedItem Then
						item.Checked = False
					End If
				Next
			End If
		End Sub


        Private Sub frmSudoku_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
            If Not initButton Is Nothing Then
                initButton.Enabled = True
            End If
            RemoveHandler m_Settings.PropertyChanged, AddressOf Me.settings_PropertyChanged
			If Not rootMenu Is Nothing Then
				AppHelper.MainMenu.Items.Remove(rootMenu)
			End If
			' Assumes the host toolbar sits in a ToolStripPanel; the cast throws otherwise.
			CType(AppHelper.ToolBar.Parent,ToolStripPanel).Controls.Remove(toolStrip1)
			' Persists settings, including the record table. Mono saves a setting still at its
			' default as an empty value unless it is assigned, so each one is assigned first.
			For Each value As Configuration.SettingsPropertyValue In m_Settings.PropertyValues
				value.PropertyValue = value.PropertyValue
			Next
			m_Settings.Save()
		End Sub

		''' <summary>
		''' The form's menu and status items appear in the host only while the form is active;
		''' Deactivate reverts both merges.
		''' </summary>
		Private Sub frmSudoku_Activated(ByVal sender As Object, ByVal e As EventArgs)
			ShowTools(True)
			ToolStripManager.Merge(Me.statusStrip1,AppHelper.StatusBar)
			ToolStripManager.Merge(Me.mainMenu,AppHelper.MainMenu)
		End Sub

		Private Sub frmSudoku_Deactivate(ByVal sender As Object, ByVal e As EventArgs)
			ShowTools(False)
			ToolStripManager.RevertMerge(AppHelper.StatusBar)
			ToolStripManager.RevertMerge(AppHelper.MainMenu)
		End Sub

		Private Enum MenuItems As Integer
			None
			NewGame
			Solve
			Settings
			OneStep
			Results
			Help
			StartAgain
			About
		End Enum

		''' <summary>
		''' The Tag is parsed as a MenuItems value. A non-numeric tag leaves the value at 0 (None),
		''' so the click is ignored.
		''' </summary>
		Private Sub MenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
			Dim item As Integer = 0
			Integer.TryParse(CType(sender, ToolStripItem).Tag.ToString(), item)
			If item = MenuItems.None Then
				Return
			End If
			Dim dialog As Windows.Forms.Form
			Select Case item
				Case MenuItems.NewGame
					StartNewGame(sender,e)
				Case MenuItems.Solve
					If IsGameStarted Then
                        ' Marking the game hinted before solving keeps an automatic solution out
                        ' of the records.
                        isHint = True
                        Try
                            ' If SolvePuzzle(False) returns False, BruteForce is tried. Any
                            ' exception from either is reported as no solution found.
                            If Not Game.SolvePuzzle(False) Then
                                Game.BruteForce()
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Решение не найдено!", "Судоку", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                Case MenuItems.Settings
                    dialog = New frmSettings()
                    dialog.ShowDialog()
                    dialog.Dispose()
                    ' Redraws the board so changed display settings show at once.
                    Game.Invalidate()
                Case MenuItems.Results
                    dialog = New frmResults()
                    dialog.ShowDialog()
                    dialog.Dispose()
                Case MenuItems.OneStep
                    If IsGameStarted Then
                        isHint = True
                        Try
                            Game.SolvePuzzle(True)
                            Game.Invalidate()
                        Catch ex As Exception
                            MessageBox.Show("Решение не найдено!", "Судоку", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                Case MenuItems.Help
                    Dim file As String = System.Reflection.Assembly.GetExecutingAssembly().Location.Replace(" ", "%20")
                    Process.Start("res://" & file & "/help.htm")
                Case MenuItems.StartAgain
                    If IsGameStarted Then
                        watcher.Reset()
                        isHint = True
                        ' Clears every cell whose Selected flag is false and keeps the rest. The
                        ' timer restarts from zero, and the game counts as hinted.
                        For Each mapCell As Cell In Game.Cells
                            If Not mapCell.Selected Then
                                mapCell.Value = 0
                            End If
                        Next
                        Game.Invalidate()
                        watcher.Start()
                    End If
                Case MenuItems.About
                    dialog = New frmAbout()
                    dialog.ShowDialog()
                    dialog.Dispose()
            End Select
        End Sub

        Private Sub Tmr_Tick(ByVal sender As Object, ByVal e As EventArgs)
            Dim elapsed As TimeSpan = watcher.Elapsed

            ' Uses the same tenths-of-a-second format as the message shown when the game is
            ' solved.
            statusElapsed.Text = String.Format("{0}:{1}:{2}.{3}", elapsed.Hours.ToString("00"), elapsed.Minutes.ToString("00"), elapsed.Seconds.ToString("00"), (elapsed.Milliseconds \ 100).ToString())
            statusHint.Enabled = isHint
		End Sub

		Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
			' A blank name just hides the panel without saving anything.
			If textUserName.Text.Trim().Length <> 0 Then
				Dim userName As String = textUserName.Text.Trim()
				Dim data As Object() = DirectCast(CType(sender, Button).Tag, Object())
				Dim recordLevel As Integer = DirectCast(data(0), Integer)
				Dim time As TimeSpan = DirectCast(data(1), TimeSpan)
				If m_Settings.Results Is Nothing Then
					m_Settings.Results = New ResultCollection()
				End If
				Dim record As Result = Nothing
				For Each r As Result In m_Settings.Results
					If r.Level = recordLevel Then
						record = r
						Exit For
					End If
				Next
				' An existing entry for the level is overwritten in place, so each level keeps one
				' name, time and date.
				If record Is Nothing Then
					record = New Result()
					record.Level = recordLevel
					m_Settings.Results.Add(record)
				End If
				record.Value = time.Ticks
				record.Name = userName
				record.Date = DateTime.Now
			End If
			panelRecord.Visible = False
		End Sub

		Private Sub textUserName_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
			' OK is enabled only while the trimmed name is non-empty.
			btnOK.Enabled=Not textUserName.Text.Trim().Length=0
		End Sub
	End Class
End Namespace
