Namespace Forms
	Partial Class frmSudoku
		Inherits System.Windows.Forms.Form

		''' <summary>
		''' Требуется переменная конструктора.
		''' </summary>
		Private components As System.ComponentModel.IContainer = Nothing

		''' <summary>
		''' Освободить все используемые ресурсы.
		''' </summary>
		''' <param name="disposing">True, если управляемый ресурс должен быть удален; иначе, False.</param>
		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing AndAlso (components IsNot Nothing) Then
				components.Dispose()
			End If
			MyBase.Dispose(disposing)
		End Sub

		#Region "Код, автоматически созданный конструктором форм Windows"

		''' <summary>
		''' Обязательный метод для поддержки конструктора - не изменяйте
		''' содержимое данного метода при помощи редактора кода.
		''' </summary>
		Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.mainMenu = New System.Windows.Forms.MenuStrip()
            Me.судоку1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.новаяИграToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
            Me.mnuLevel = New System.Windows.Forms.ToolStripMenuItem()
            Me.легкийToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.среднийToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.тяжелыйToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.экToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.mnuStartAgain = New System.Windows.Forms.ToolStripMenuItem()
            Me.menuOneStep = New System.Windows.Forms.ToolStripMenuItem()
            Me.menuSolve = New System.Windows.Forms.ToolStripMenuItem()
            Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
            Me.таблицаРезультатовToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
            Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
            Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
            Me.оПрораммеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
            Me.statusLabel = New System.Windows.Forms.ToolStripStatusLabel()
            Me.statusElapsed = New System.Windows.Forms.ToolStripStatusLabel()
            Me.statusLevel = New System.Windows.Forms.ToolStripStatusLabel()
            Me.statusHint = New System.Windows.Forms.ToolStripStatusLabel()
            Me.Tmr = New System.Windows.Forms.Timer(Me.components)
            Me.pictureBox1 = New System.Windows.Forms.PictureBox()
            Me.pictureBox2 = New System.Windows.Forms.PictureBox()
            Me.panelRecord = New System.Windows.Forms.Panel()
            Me.pictureBox3 = New System.Windows.Forms.PictureBox()
            Me.btnOK = New System.Windows.Forms.Button()
            Me.textUserName = New System.Windows.Forms.TextBox()
            Me.label2 = New System.Windows.Forms.Label()
            Me.label1 = New System.Windows.Forms.Label()
            Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
            Me.toolStripButton1 = New System.Windows.Forms.ToolStripButton()
            Me.toolStripButton2 = New System.Windows.Forms.ToolStripButton()
            Me.Game = New Games.Sudoku.SudokuMap()
            Me.mainMenu.SuspendLayout()
            Me.statusStrip1.SuspendLayout()
            CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.panelRecord.SuspendLayout()
            CType(Me.pictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.toolStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'mainMenu
            '
            Me.mainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.судоку1ToolStripMenuItem})
            Me.mainMenu.Location = New System.Drawing.Point(0, 0)
            Me.mainMenu.Name = "mainMenu"
            Me.mainMenu.Size = New System.Drawing.Size(395, 24)
            Me.mainMenu.TabIndex = 1
            Me.mainMenu.Text = "menuStrip1"
            Me.mainMenu.Visible = False
            '
            'судоку1ToolStripMenuItem
            '
            Me.судоку1ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.новаяИграToolStripMenuItem1, Me.mnuLevel, Me.mnuStartAgain, Me.menuOneStep, Me.menuSolve, Me.toolStripSeparator1, Me.таблицаРезультатовToolStripMenuItem, Me.mnuHelp, Me.toolStripSeparator2, Me.toolStripMenuItem1, Me.оПрораммеToolStripMenuItem})
            Me.судоку1ToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
            Me.судоку1ToolStripMenuItem.MergeIndex = 1
            Me.судоку1ToolStripMenuItem.Name = "судоку1ToolStripMenuItem"
            Me.судоку1ToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
            Me.судоку1ToolStripMenuItem.Text = "Судоку"
            '
            'новаяИграToolStripMenuItem1
            '
            Me.новаяИграToolStripMenuItem1.Image = Global.Norritor.Team.Tortavio.Properties.Resources.table_new
            Me.новаяИграToolStripMenuItem1.Name = "новаяИграToolStripMenuItem1"
            Me.новаяИграToolStripMenuItem1.Size = New System.Drawing.Size(195, 22)
            Me.новаяИграToolStripMenuItem1.Tag = "1"
            Me.новаяИграToolStripMenuItem1.Text = "Новая игра"
            AddHandler Me.новаяИграToolStripMenuItem1.Click, AddressOf Me.MenuItemClick
            '
            'mnuLevel
            '
            Me.mnuLevel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.легкийToolStripMenuItem, Me.среднийToolStripMenuItem, Me.тяжелыйToolStripMenuItem, Me.экToolStripMenuItem})
            Me.mnuLevel.Name = "mnuLevel"
            Me.mnuLevel.Size = New System.Drawing.Size(195, 22)
            Me.mnuLevel.Text = "Уровень сложности"
            '
            'легкийToolStripMenuItem
            '
            Me.легкийToolStripMenuItem.Checked = True
            Me.легкийToolStripMenuItem.CheckOnClick = True
            Me.легкийToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
            Me.легкийToolStripMenuItem.Name = "легкийToolStripMenuItem"
            Me.легкийToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
            Me.легкийToolStripMenuItem.Tag = "1"
            Me.легкийToolStripMenuItem.Text = "Легкий"
            AddHandler Me.легкийToolStripMenuItem.CheckedChanged, AddressOf Me.LevelChanged
            '
            'среднийToolStripMenuItem
            '
            Me.среднийToolStripMenuItem.CheckOnClick = True
            Me.среднийToolStripMenuItem.Name = "среднийToolStripMenuItem"
            Me.среднийToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
            Me.среднийToolStripMenuItem.Tag = "2"
            Me.среднийToolStripMenuItem.Text = "Нормальный"
            AddHandler Me.среднийToolStripMenuItem.CheckedChanged, AddressOf Me.LevelChanged
            '
            'тяжелыйToolStripMenuItem
            '
            Me.тяжелыйToolStripMenuItem.CheckOnClick = True
            Me.тяжелыйToolStripMenuItem.Name = "тяжелыйToolStripMenuItem"
            Me.тяжелыйToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
            Me.тяжелыйToolStripMenuItem.Tag = "3"
            Me.тяжелыйToolStripMenuItem.Text = "Сложный"
            AddHandler Me.тяжелыйToolStripMenuItem.CheckedChanged, AddressOf Me.LevelChanged
            '
            'экToolStripMenuItem
            '
            Me.экToolStripMenuItem.CheckOnClick = True
            Me.экToolStripMenuItem.Name = "экToolStripMenuItem"
            Me.экToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
            Me.экToolStripMenuItem.Tag = "4"
            Me.экToolStripMenuItem.Text = "Экстрим"
            AddHandler Me.экToolStripMenuItem.CheckedChanged, AddressOf Me.LevelChanged
            '
            'mnuStartAgain
            '
            Me.mnuStartAgain.Name = "mnuStartAgain"
            Me.mnuStartAgain.Size = New System.Drawing.Size(195, 22)
            Me.mnuStartAgain.Tag = "7"
            Me.mnuStartAgain.Text = "Начать заново"
            Me.mnuStartAgain.Visible = Global.Norritor.Team.Tortavio.Properties.Settings.Default.MenuStartAgain
            AddHandler Me.mnuStartAgain.Click, AddressOf Me.MenuItemClick
            '
            'menuOneStep
            '
            Me.menuOneStep.Name = "menuOneStep"
            Me.menuOneStep.Size = New System.Drawing.Size(195, 22)
            Me.menuOneStep.Tag = "4"
            Me.menuOneStep.Text = "Один шаг"
            Me.menuOneStep.Visible = Global.Norritor.Team.Tortavio.Properties.Settings.Default.MenuSolve
            AddHandler Me.menuOneStep.Click, AddressOf Me.MenuItemClick
            '
            'menuSolve
            '
            Me.menuSolve.Name = "menuSolve"
            Me.menuSolve.Size = New System.Drawing.Size(195, 22)
            Me.menuSolve.Tag = "2"
            Me.menuSolve.Text = "Решить"
            Me.menuSolve.Visible = Global.Norritor.Team.Tortavio.Properties.Settings.Default.MenuSolve
            AddHandler Me.menuSolve.Click, AddressOf Me.MenuItemClick
            '
            'toolStripSeparator1
            '
            Me.toolStripSeparator1.Name = "toolStripSeparator1"
            Me.toolStripSeparator1.Size = New System.Drawing.Size(192, 6)
            '
            'таблицаРезультатовToolStripMenuItem
            '
            Me.таблицаРезультатовToolStripMenuItem.Image = Global.Norritor.Team.Tortavio.Properties.Resources.star_yellow_new
            Me.таблицаРезультатовToolStripMenuItem.Name = "таблицаРезультатовToolStripMenuItem"
            Me.таблицаРезультатовToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
            Me.таблицаРезультатовToolStripMenuItem.Tag = "5"
            Me.таблицаРезультатовToolStripMenuItem.Text = "Таблица результатов"
            AddHandler Me.таблицаРезультатовToolStripMenuItem.Click, AddressOf Me.MenuItemClick
            '
            'mnuHelp
            '
            Me.mnuHelp.Image = Global.Norritor.Team.Tortavio.Properties.Resources.help2
            Me.mnuHelp.Name = "mnuHelp"
            Me.mnuHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
            Me.mnuHelp.Size = New System.Drawing.Size(195, 22)
            Me.mnuHelp.Tag = "6"
            Me.mnuHelp.Text = "Правила игры"
            AddHandler Me.mnuHelp.Click, AddressOf Me.MenuItemClick
            '
            'toolStripSeparator2
            '
            Me.toolStripSeparator2.Name = "toolStripSeparator2"
            Me.toolStripSeparator2.Size = New System.Drawing.Size(192, 6)
            '
            'toolStripMenuItem1
            '
            Me.toolStripMenuItem1.Image = Global.Norritor.Team.Tortavio.Properties.Resources.settings
            Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
            Me.toolStripMenuItem1.Size = New System.Drawing.Size(195, 22)
            Me.toolStripMenuItem1.Tag = "3"
            Me.toolStripMenuItem1.Text = "Настройки"
            AddHandler Me.toolStripMenuItem1.Click, AddressOf Me.MenuItemClick
            '
            'оПрораммеToolStripMenuItem
            '
            Me.оПрораммеToolStripMenuItem.Image = Global.Norritor.Team.Tortavio.Properties.Resources.App16
            Me.оПрораммеToolStripMenuItem.Name = "оПрораммеToolStripMenuItem"
            Me.оПрораммеToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
            Me.оПрораммеToolStripMenuItem.Tag = "8"
            Me.оПрораммеToolStripMenuItem.Text = "О программе ..."
            AddHandler Me.оПрораммеToolStripMenuItem.Click, AddressOf Me.MenuItemClick
            '
            'statusStrip1
            '
            Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusLabel, Me.statusElapsed, Me.statusLevel, Me.statusHint})
            Me.statusStrip1.Location = New System.Drawing.Point(0, 445)
            Me.statusStrip1.Name = "statusStrip1"
            Me.statusStrip1.Size = New System.Drawing.Size(395, 22)
            Me.statusStrip1.TabIndex = 2
            Me.statusStrip1.Text = "statusStrip1"
            Me.statusStrip1.Visible = False
            '
            'statusLabel
            '
            Me.statusLabel.MergeAction = System.Windows.Forms.MergeAction.Replace
            Me.statusLabel.MergeIndex = 0
            Me.statusLabel.Name = "statusLabel"
            Me.statusLabel.Size = New System.Drawing.Size(284, 17)
            Me.statusLabel.Spring = True
            Me.statusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'statusElapsed
            '
            Me.statusElapsed.MergeAction = System.Windows.Forms.MergeAction.Insert
            Me.statusElapsed.MergeIndex = 1
            Me.statusElapsed.Name = "statusElapsed"
            Me.statusElapsed.Size = New System.Drawing.Size(18, 17)
            Me.statusElapsed.Text = "%"
            '
            'statusLevel
            '
            Me.statusLevel.MergeAction = System.Windows.Forms.MergeAction.Insert
            Me.statusLevel.MergeIndex = 2
            Me.statusLevel.Name = "statusLevel"
            Me.statusLevel.Size = New System.Drawing.Size(47, 17)
            Me.statusLevel.Text = "ЛЕГКИЙ"
            '
            'statusHint
            '
            Me.statusHint.Enabled = False
            Me.statusHint.MergeAction = System.Windows.Forms.MergeAction.Insert
            Me.statusHint.MergeIndex = 3
            Me.statusHint.Name = "statusHint"
            Me.statusHint.Size = New System.Drawing.Size(31, 17)
            Me.statusHint.Text = "HINT"
            '
            'Tmr
            '
            Me.Tmr.Enabled = True
            AddHandler Me.Tmr.Tick, AddressOf Me.Tmr_Tick
            '
            'pictureBox1
            '
            Me.pictureBox1.Image = Global.Norritor.Team.Tortavio.Properties.Resources.App64
            Me.pictureBox1.Location = New System.Drawing.Point(13, 13)
            Me.pictureBox1.Name = "pictureBox1"
            Me.pictureBox1.Size = New System.Drawing.Size(64, 64)
            Me.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.pictureBox1.TabIndex = 3
            Me.pictureBox1.TabStop = False
            '
            'pictureBox2
            '
            Me.pictureBox2.Image = Global.Norritor.Team.Tortavio.Properties.Resources.AppLogo
            Me.pictureBox2.Location = New System.Drawing.Point(83, 13)
            Me.pictureBox2.Name = "pictureBox2"
            Me.pictureBox2.Size = New System.Drawing.Size(300, 64)
            Me.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
            Me.pictureBox2.TabIndex = 4
            Me.pictureBox2.TabStop = False
            '
            'panelRecord
            '
            Me.panelRecord.Controls.Add(Me.pictureBox3)
            Me.panelRecord.Controls.Add(Me.btnOK)
            Me.panelRecord.Controls.Add(Me.textUserName)
            Me.panelRecord.Controls.Add(Me.label2)
            Me.panelRecord.Controls.Add(Me.label1)
            Me.panelRecord.Location = New System.Drawing.Point(84, 13)
            Me.panelRecord.Name = "panelRecord"
            Me.panelRecord.Size = New System.Drawing.Size(299, 64)
            Me.panelRecord.TabIndex = 5
            Me.panelRecord.Visible = False
            '
            'pictureBox3
            '
            Me.pictureBox3.Image = Global.Norritor.Team.Tortavio.Properties.Resources.star_yellow_new
            Me.pictureBox3.Location = New System.Drawing.Point(8, 8)
            Me.pictureBox3.Name = "pictureBox3"
            Me.pictureBox3.Size = New System.Drawing.Size(48, 48)
            Me.pictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.pictureBox3.TabIndex = 4
            Me.pictureBox3.TabStop = False
            '
            'btnOK
            '
            Me.btnOK.Enabled = False
            Me.btnOK.Location = New System.Drawing.Point(235, 34)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(60, 20)
            Me.btnOK.TabIndex = 3
            Me.btnOK.Text = "OK"
            Me.btnOK.UseVisualStyleBackColor = True
            AddHandler Me.btnOK.Click, AddressOf Me.btnOK_Click
            '
            'textUserName
            '
            Me.textUserName.Location = New System.Drawing.Point(100, 34)
            Me.textUserName.Name = "textUserName"
            Me.textUserName.Size = New System.Drawing.Size(129, 20)
            Me.textUserName.TabIndex = 2
            AddHandler Me.textUserName.TextChanged, AddressOf Me.textUserName_TextChanged
            '
            'label2
            '
            Me.label2.AutoSize = True
            Me.label2.Location = New System.Drawing.Point(62, 37)
            Me.label2.Name = "label2"
            Me.label2.Size = New System.Drawing.Size(32, 13)
            Me.label2.TabIndex = 1
            Me.label2.Text = "Имя:"
            '
            'label1
            '
            Me.label1.AutoSize = True
            Me.label1.BackColor = System.Drawing.Color.Maroon
            Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            Me.label1.ForeColor = System.Drawing.Color.Orange
            Me.label1.Location = New System.Drawing.Point(57, 10)
            Me.label1.Name = "label1"
            Me.label1.Size = New System.Drawing.Size(237, 20)
            Me.label1.TabIndex = 0
            Me.label1.Text = "Вы установили новый рекорд!"
            '
            'toolStrip1
            '
            Me.toolStrip1.Dock = System.Windows.Forms.DockStyle.None
            Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripButton1, Me.toolStripButton2})
            Me.toolStrip1.Location = New System.Drawing.Point(5, 69)
            Me.toolStrip1.Name = "toolStrip1"
            Me.toolStrip1.Size = New System.Drawing.Size(49, 25)
            Me.toolStrip1.TabIndex = 6
            Me.toolStrip1.Text = "Судоку"
            '
            'toolStripButton1
            '
            Me.toolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            Me.toolStripButton1.Image = Global.Norritor.Team.Tortavio.Properties.Resources.table_new
            Me.toolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.toolStripButton1.Name = "toolStripButton1"
            Me.toolStripButton1.Size = New System.Drawing.Size(23, 22)
            Me.toolStripButton1.Text = "Новая игра"
            AddHandler Me.toolStripButton1.Click, AddressOf Me.StartNewGame
            '
            'toolStripButton2
            '
            Me.toolStripButton2.Image = Global.Norritor.Team.Tortavio.Properties.Resources.settings
            Me.toolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.toolStripButton2.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
            Me.toolStripButton2.Name = "toolStripButton2"
            Me.toolStripButton2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
            Me.toolStripButton2.Size = New System.Drawing.Size(81, 20)
            Me.toolStripButton2.Tag = "3"
            Me.toolStripButton2.Text = "Настройки"
            AddHandler Me.toolStripButton2.Click, AddressOf Me.MenuItemClick
            '
            'Game
            '
            Me.Game.BackColor = Global.Norritor.Team.Tortavio.Properties.Settings.Default.BackColor
            Me.Game.BlockColor = Global.Norritor.Team.Tortavio.Properties.Settings.Default.BlockColor
            Me.Game.CellsCount = New System.Drawing.Size(9, 9)
            Me.Game.CellSize = New System.Drawing.Size(40, 40)
            Me.Game.CurrentCellFrameColor = Global.Norritor.Team.Tortavio.Properties.Settings.Default.CurrentCellFrameColor
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("DisableInvalidValue", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "DisableInvalidValue", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("GridColor", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "GridColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("BlockColor", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "BlockColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("ForeColor", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "ForeColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("ValueColor", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "ValueColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("HintColor", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "HintColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("Overley", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "Overley", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("UseHints", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "UseHints", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("ShowOneValueCell", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "ShowOneValueCell", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("OneValueCellColor", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "OneValueCellColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DataBindings.Add(New System.Windows.Forms.Binding("CurrentCellFrameColor", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "CurrentCellFrameColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.Game.DisableInvalidValue = Global.Norritor.Team.Tortavio.Properties.Settings.Default.DisableInvalidValue
            Me.Game.ForeColor = Global.Norritor.Team.Tortavio.Properties.Settings.Default.ForeColor
            Me.Game.GridColor = Global.Norritor.Team.Tortavio.Properties.Settings.Default.GridColor
            Me.Game.HintColor = Global.Norritor.Team.Tortavio.Properties.Settings.Default.HintColor
            Me.Game.Location = New System.Drawing.Point(12, 83)
            Me.Game.Name = "Game"
            Me.Game.OneValueCellColor = Global.Norritor.Team.Tortavio.Properties.Settings.Default.OneValueCellColor
            Me.Game.Overley = Global.Norritor.Team.Tortavio.Properties.Settings.Default.Overley
            Me.Game.ShowOneValueCell = Global.Norritor.Team.Tortavio.Properties.Settings.Default.ShowOneValueCell
            Me.Game.Size = New System.Drawing.Size(371, 371)
            Me.Game.TabIndex = 0
            Me.Game.Text = "sudokuMap1"
            Me.Game.UseHints = Global.Norritor.Team.Tortavio.Properties.Settings.Default.UseHints
            Me.Game.ValueColor = Global.Norritor.Team.Tortavio.Properties.Settings.Default.ValueColor
            '
            'frmSudoku
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(395, 467)
            Me.Controls.Add(Me.toolStrip1)
            Me.Controls.Add(Me.mainMenu)
            Me.Controls.Add(Me.panelRecord)
            Me.Controls.Add(Me.pictureBox2)
            Me.Controls.Add(Me.pictureBox1)
            Me.Controls.Add(Me.statusStrip1)
            Me.Controls.Add(Me.Game)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.MainMenuStrip = Me.mainMenu
            Me.MaximizeBox = False
            Me.Name = "frmSudoku"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Судоку"
            AddHandler Me.Deactivate, AddressOf Me.frmSudoku_Deactivate
            AddHandler Me.Activated, AddressOf Me.frmSudoku_Activated
            AddHandler Me.FormClosed, AddressOf Me.frmSudoku_FormClosed
            Me.mainMenu.ResumeLayout(False)
            Me.mainMenu.PerformLayout()
            Me.statusStrip1.ResumeLayout(False)
            Me.statusStrip1.PerformLayout()
            CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.panelRecord.ResumeLayout(False)
            Me.panelRecord.PerformLayout()
            CType(Me.pictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
            Me.toolStrip1.ResumeLayout(False)
            Me.toolStrip1.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
		#End Region

        Private Game As Norritor.Team.Tortavio.Games.Sudoku.SudokuMap
        Private mainMenu As MenuStrip
        Private судоку1ToolStripMenuItem As ToolStripMenuItem
        Private mnuLevel As ToolStripMenuItem
        Private легкийToolStripMenuItem As ToolStripMenuItem
        Private среднийToolStripMenuItem As ToolStripMenuItem
        Private тяжелыйToolStripMenuItem As ToolStripMenuItem
        Private экToolStripMenuItem As ToolStripMenuItem
        Private новаяИграToolStripMenuItem1 As ToolStripMenuItem
        Private statusStrip1 As StatusStrip
        Private statusElapsed As ToolStripStatusLabel
        Private Tmr As Timer
        Private menuSolve As ToolStripMenuItem
        Private toolStripSeparator1 As ToolStripSeparator
        Private toolStripMenuItem1 As ToolStripMenuItem
        Private menuOneStep As ToolStripMenuItem
        Private statusLabel As ToolStripStatusLabel
        Private statusHint As ToolStripStatusLabel
        Private pictureBox1 As PictureBox
		Private pictureBox2 As PictureBox
		Private таблицаРезультатовToolStripMenuItem As ToolStripMenuItem
		Private toolStripSeparator2 As ToolStripSeparator
		Private panelRecord As Panel
		Private label1 As Label
		Private btnOK As Button
		Private textUserName As TextBox
		Private label2 As Label
		Private pictureBox3 As PictureBox
		Private mnuHelp As ToolStripMenuItem
		Private statusLevel As ToolStripStatusLabel
		Private mnuStartAgain As ToolStripMenuItem
		Private оПрораммеToolStripMenuItem As ToolStripMenuItem
		Private toolStrip1 As ToolStrip
		Private toolStripButton1 As ToolStripButton
		Private toolStripButton2 As ToolStripButton
	End Class
End Namespace
