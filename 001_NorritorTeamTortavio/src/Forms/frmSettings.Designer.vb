Namespace Forms
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabControl1 = New System.Windows.Forms.TabControl
        Me.tabPage1 = New System.Windows.Forms.TabPage
        Me.labelReset = New System.Windows.Forms.Label
        Me.colorPeacker8 = New Norritor.Team.Controls.ColorPeacker
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.label8 = New System.Windows.Forms.Label
        Me.colorPeacker7 = New Norritor.Team.Controls.ColorPeacker
        Me.label7 = New System.Windows.Forms.Label
        Me.checkBox2 = New System.Windows.Forms.CheckBox
        Me.colorPeacker6 = New Norritor.Team.Controls.ColorPeacker
        Me.label6 = New System.Windows.Forms.Label
        Me.colorPeacker5 = New Norritor.Team.Controls.ColorPeacker
        Me.label5 = New System.Windows.Forms.Label
        Me.colorPeacker4 = New Norritor.Team.Controls.ColorPeacker
        Me.label4 = New System.Windows.Forms.Label
        Me.colorPeacker3 = New Norritor.Team.Controls.ColorPeacker
        Me.label3 = New System.Windows.Forms.Label
        Me.colorPeacker2 = New Norritor.Team.Controls.ColorPeacker
        Me.label2 = New System.Windows.Forms.Label
        Me.colorPeacker1 = New Norritor.Team.Controls.ColorPeacker
        Me.label1 = New System.Windows.Forms.Label
        Me.tabPage2 = New System.Windows.Forms.TabPage
        Me.checkBox6 = New System.Windows.Forms.CheckBox
        Me.checkBox5 = New System.Windows.Forms.CheckBox
        Me.checkBox4 = New System.Windows.Forms.CheckBox
        Me.label10 = New System.Windows.Forms.Label
        Me.label9 = New System.Windows.Forms.Label
        Me.pictureBox3 = New System.Windows.Forms.PictureBox
        Me.pictureBox2 = New System.Windows.Forms.PictureBox
        Me.checkBox3 = New System.Windows.Forms.CheckBox
        Me.checkDisableInvalidValue = New System.Windows.Forms.CheckBox
        Me.checkBox1 = New System.Windows.Forms.CheckBox
        Me.tabControl1.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage2.SuspendLayout()
        CType(Me.pictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tabPage1)
        Me.tabControl1.Controls.Add(Me.tabPage2)
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl1.Location = New System.Drawing.Point(0, 0)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(416, 291)
        Me.tabControl1.TabIndex = 0
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.labelReset)
        Me.tabPage1.Controls.Add(Me.colorPeacker8)
        Me.tabPage1.Controls.Add(Me.pictureBox1)
        Me.tabPage1.Controls.Add(Me.label8)
        Me.tabPage1.Controls.Add(Me.colorPeacker7)
        Me.tabPage1.Controls.Add(Me.label7)
        Me.tabPage1.Controls.Add(Me.checkBox2)
        Me.tabPage1.Controls.Add(Me.colorPeacker6)
        Me.tabPage1.Controls.Add(Me.label6)
        Me.tabPage1.Controls.Add(Me.colorPeacker5)
        Me.tabPage1.Controls.Add(Me.label5)
        Me.tabPage1.Controls.Add(Me.colorPeacker4)
        Me.tabPage1.Controls.Add(Me.label4)
        Me.tabPage1.Controls.Add(Me.colorPeacker3)
        Me.tabPage1.Controls.Add(Me.label3)
        Me.tabPage1.Controls.Add(Me.colorPeacker2)
        Me.tabPage1.Controls.Add(Me.label2)
        Me.tabPage1.Controls.Add(Me.colorPeacker1)
        Me.tabPage1.Controls.Add(Me.label1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(408, 265)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "Вид"
        Me.tabPage1.UseVisualStyleBackColor = True
        '
        'labelReset
        '
        Me.labelReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelReset.AutoSize = True
        Me.labelReset.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.labelReset.ForeColor = System.Drawing.Color.Navy
        Me.labelReset.Location = New System.Drawing.Point(322, 244)
        Me.labelReset.Name = "labelReset"
        Me.labelReset.Size = New System.Drawing.Size(78, 13)
        Me.labelReset.TabIndex = 18
        Me.labelReset.Text = "Восстановить"
        AddHandler Me.labelReset.MouseLeave, New System.EventHandler(AddressOf Me.labelReset_MouseLeave)
        AddHandler Me.labelReset.Click, New System.EventHandler(AddressOf Me.labelReset_Click)
        AddHandler Me.labelReset.MouseEnter, New System.EventHandler(AddressOf Me.labelReset_MouseEnter)
        '
        'colorPeacker8
        '
        Me.colorPeacker8.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "CurrentCellFrameColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.colorPeacker8.Location = New System.Drawing.Point(21, 189)
        Me.colorPeacker8.Name = "colorPeacker8"
        Me.colorPeacker8.Size = New System.Drawing.Size(40, 20)
        Me.colorPeacker8.TabIndex = 17
        Me.colorPeacker8.Text = "colorPeacker8"
        Me.colorPeacker8.Value = Global.Norritor.Team.Tortavio.Properties.Settings.Default.CurrentCellFrameColor
        '
        'pictureBox1
        '
        Me.pictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictureBox1.Image = Global.Norritor.Team.Tortavio.Properties.Resources.tools
        Me.pictureBox1.Location = New System.Drawing.Point(341, 6)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictureBox1.TabIndex = 1
        Me.pictureBox1.TabStop = False
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(71, 193)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(151, 13)
        Me.label8.TabIndex = 16
        Me.label8.Text = "Цвет рамки текущей ячейки"
        '
        'colorPeacker7
        '
        Me.colorPeacker7.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "OneValueCellColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.colorPeacker7.Location = New System.Drawing.Point(21, 164)
        Me.colorPeacker7.Name = "colorPeacker7"
        Me.colorPeacker7.Size = New System.Drawing.Size(40, 20)
        Me.colorPeacker7.TabIndex = 15
        Me.colorPeacker7.Text = "colorPeacker7"
        Me.colorPeacker7.Value = Global.Norritor.Team.Tortavio.Properties.Settings.Default.OneValueCellColor
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(71, 168)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(260, 13)
        Me.label7.TabIndex = 14
        Me.label7.Text = "Цвет ячейки имеющей одно возможное значение"
        '
        'checkBox2
        '
        Me.checkBox2.AutoSize = True
        Me.checkBox2.Checked = Global.Norritor.Team.Tortavio.Properties.Settings.Default.Overley
        Me.checkBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkBox2.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "Overley", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.checkBox2.Location = New System.Drawing.Point(21, 215)
        Me.checkBox2.Name = "checkBox2"
        Me.checkBox2.Size = New System.Drawing.Size(70, 17)
        Me.checkBox2.TabIndex = 13
        Me.checkBox2.Text = "Оверлей"
        Me.checkBox2.UseVisualStyleBackColor = True
        '
        'colorPeacker6
        '
        Me.colorPeacker6.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "HintColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.colorPeacker6.Location = New System.Drawing.Point(21, 89)
        Me.colorPeacker6.Name = "colorPeacker6"
        Me.colorPeacker6.Size = New System.Drawing.Size(40, 20)
        Me.colorPeacker6.TabIndex = 12
        Me.colorPeacker6.Text = "colorPeacker6"
        Me.colorPeacker6.Value = Global.Norritor.Team.Tortavio.Properties.Settings.Default.HintColor
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(71, 93)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(89, 13)
        Me.label6.TabIndex = 11
        Me.label6.Text = "Цвет подсказок"
        '
        'colorPeacker5
        '
        Me.colorPeacker5.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "ValueColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.colorPeacker5.Location = New System.Drawing.Point(21, 139)
        Me.colorPeacker5.Name = "colorPeacker5"
        Me.colorPeacker5.Size = New System.Drawing.Size(40, 20)
        Me.colorPeacker5.TabIndex = 10
        Me.colorPeacker5.Text = "colorPeacker5"
        Me.colorPeacker5.Value = Global.Norritor.Team.Tortavio.Properties.Settings.Default.ValueColor
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(71, 143)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(166, 13)
        Me.label5.TabIndex = 9
        Me.label5.Text = "Цвет фиксированных значений"
        '
        'colorPeacker4
        '
        Me.colorPeacker4.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "ForeColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.colorPeacker4.Location = New System.Drawing.Point(21, 114)
        Me.colorPeacker4.Name = "colorPeacker4"
        Me.colorPeacker4.Size = New System.Drawing.Size(40, 20)
        Me.colorPeacker4.TabIndex = 8
        Me.colorPeacker4.Text = "colorPeacker4"
        Me.colorPeacker4.Value = Global.Norritor.Team.Tortavio.Properties.Settings.Default.ForeColor
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(71, 118)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(136, 13)
        Me.label4.TabIndex = 7
        Me.label4.Text = "Цвет вводимых значений"
        '
        'colorPeacker3
        '
        Me.colorPeacker3.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "BackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.colorPeacker3.Location = New System.Drawing.Point(21, 14)
        Me.colorPeacker3.Name = "colorPeacker3"
        Me.colorPeacker3.Size = New System.Drawing.Size(40, 20)
        Me.colorPeacker3.TabIndex = 6
        Me.colorPeacker3.Text = "colorPeacker3"
        Me.colorPeacker3.Value = Global.Norritor.Team.Tortavio.Properties.Settings.Default.BackColor
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(71, 18)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(61, 13)
        Me.label3.TabIndex = 5
        Me.label3.Text = "Цвет фона"
        '
        'colorPeacker2
        '
        Me.colorPeacker2.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "BlockColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.colorPeacker2.Location = New System.Drawing.Point(21, 64)
        Me.colorPeacker2.Name = "colorPeacker2"
        Me.colorPeacker2.Size = New System.Drawing.Size(40, 20)
        Me.colorPeacker2.TabIndex = 4
        Me.colorPeacker2.Text = "colorPeacker2"
        Me.colorPeacker2.Value = Global.Norritor.Team.Tortavio.Properties.Settings.Default.BlockColor
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(71, 68)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(71, 13)
        Me.label2.TabIndex = 3
        Me.label2.Text = "Цвет блоков"
        '
        'colorPeacker1
        '
        Me.colorPeacker1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "GridColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.colorPeacker1.Location = New System.Drawing.Point(21, 39)
        Me.colorPeacker1.Name = "colorPeacker1"
        Me.colorPeacker1.Size = New System.Drawing.Size(40, 20)
        Me.colorPeacker1.TabIndex = 2
        Me.colorPeacker1.Text = "colorPeacker1"
        Me.colorPeacker1.Value = Global.Norritor.Team.Tortavio.Properties.Settings.Default.GridColor
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(71, 43)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(64, 13)
        Me.label1.TabIndex = 1
        Me.label1.Text = "Цвет сетки"
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.checkBox6)
        Me.tabPage2.Controls.Add(Me.checkBox5)
        Me.tabPage2.Controls.Add(Me.checkBox4)
        Me.tabPage2.Controls.Add(Me.label10)
        Me.tabPage2.Controls.Add(Me.label9)
        Me.tabPage2.Controls.Add(Me.pictureBox3)
        Me.tabPage2.Controls.Add(Me.pictureBox2)
        Me.tabPage2.Controls.Add(Me.checkBox3)
        Me.tabPage2.Controls.Add(Me.checkDisableInvalidValue)
        Me.tabPage2.Controls.Add(Me.checkBox1)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage2.Size = New System.Drawing.Size(408, 265)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "Hints"
        Me.tabPage2.UseVisualStyleBackColor = True
        '
        'checkBox6
        '
        Me.checkBox6.AutoSize = True
        Me.checkBox6.Checked = Global.Norritor.Team.Tortavio.Properties.Settings.Default.MenuStartAgain
        Me.checkBox6.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "MenuStartAgain", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.checkBox6.Location = New System.Drawing.Point(17, 91)
        Me.checkBox6.Name = "checkBox6"
        Me.checkBox6.Size = New System.Drawing.Size(216, 17)
        Me.checkBox6.TabIndex = 12
        Me.checkBox6.Text = "Активировать меню ""Начать заново"""
        Me.checkBox6.UseVisualStyleBackColor = True
        '
        'checkBox5
        '
        Me.checkBox5.AutoSize = True
        Me.checkBox5.Checked = Global.Norritor.Team.Tortavio.Properties.Settings.Default.MenuSolve
        Me.checkBox5.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "MenuSolve", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.checkBox5.Location = New System.Drawing.Point(17, 141)
        Me.checkBox5.Name = "checkBox5"
        Me.checkBox5.Size = New System.Drawing.Size(179, 17)
        Me.checkBox5.TabIndex = 11
        Me.checkBox5.Text = "Активировать меню ""Решить"""
        Me.checkBox5.UseVisualStyleBackColor = True
        '
        'checkBox4
        '
        Me.checkBox4.AutoSize = True
        Me.checkBox4.Checked = Global.Norritor.Team.Tortavio.Properties.Settings.Default.MenuOneStep
        Me.checkBox4.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "MenuOneStep", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.checkBox4.Location = New System.Drawing.Point(17, 116)
        Me.checkBox4.Name = "checkBox4"
        Me.checkBox4.Size = New System.Drawing.Size(189, 17)
        Me.checkBox4.TabIndex = 10
        Me.checkBox4.Text = "Активировать меню ""Один шаг"""
        Me.checkBox4.UseVisualStyleBackColor = True
        '
        'label10
        '
        Me.label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label10.Location = New System.Drawing.Point(11, 214)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(386, 3)
        Me.label10.TabIndex = 9
        '
        'label9
        '
        Me.label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label9.ForeColor = System.Drawing.Color.Gray
        Me.label9.Location = New System.Drawing.Point(47, 224)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(338, 31)
        Me.label9.TabIndex = 8
        Me.label9.Text = "Внимание! Включение или использование любой из этих опций не позволит Вам учавств" & _
            "овать в рейтинге результатов."
        '
        'pictureBox3
        '
        Me.pictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pictureBox3.Image = Global.Norritor.Team.Tortavio.Properties.Resources.info
        Me.pictureBox3.Location = New System.Drawing.Point(17, 224)
        Me.pictureBox3.Name = "pictureBox3"
        Me.pictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.pictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictureBox3.TabIndex = 7
        Me.pictureBox3.TabStop = False
        '
        'pictureBox2
        '
        Me.pictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictureBox2.Image = Global.Norritor.Team.Tortavio.Properties.Resources.tools
        Me.pictureBox2.Location = New System.Drawing.Point(341, 6)
        Me.pictureBox2.Name = "pictureBox2"
        Me.pictureBox2.Size = New System.Drawing.Size(64, 64)
        Me.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictureBox2.TabIndex = 6
        Me.pictureBox2.TabStop = False
        '
        'checkBox3
        '
        Me.checkBox3.AutoSize = True
        Me.checkBox3.Checked = Global.Norritor.Team.Tortavio.Properties.Settings.Default.ShowOneValueCell
        Me.checkBox3.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "ShowOneValueCell", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.checkBox3.Location = New System.Drawing.Point(17, 66)
        Me.checkBox3.Name = "checkBox3"
        Me.checkBox3.Size = New System.Drawing.Size(304, 17)
        Me.checkBox3.TabIndex = 5
        Me.checkBox3.Text = "Выделять ячейки имеющие одно возможное значение"
        Me.checkBox3.UseVisualStyleBackColor = True
        '
        'checkDisableInvalidValue
        '
        Me.checkDisableInvalidValue.AutoSize = True
        Me.checkDisableInvalidValue.Checked = Global.Norritor.Team.Tortavio.Properties.Settings.Default.DisableInvalidValue
        Me.checkDisableInvalidValue.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "DisableInvalidValue", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.checkDisableInvalidValue.Location = New System.Drawing.Point(17, 16)
        Me.checkDisableInvalidValue.Name = "checkDisableInvalidValue"
        Me.checkDisableInvalidValue.Size = New System.Drawing.Size(249, 17)
        Me.checkDisableInvalidValue.TabIndex = 4
        Me.checkDisableInvalidValue.Text = "Блокировать ввод недопустимого значения"
        Me.checkDisableInvalidValue.UseVisualStyleBackColor = True
        '
        'checkBox1
        '
        Me.checkBox1.AutoSize = True
        Me.checkBox1.Checked = Global.Norritor.Team.Tortavio.Properties.Settings.Default.UseHints
        Me.checkBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Norritor.Team.Tortavio.Properties.Settings.Default, "UseHints", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.checkBox1.Location = New System.Drawing.Point(17, 41)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.Size = New System.Drawing.Size(201, 17)
        Me.checkBox1.TabIndex = 2
        Me.checkBox1.Text = "Отображать возможные значения"
        Me.checkBox1.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 291)
        Me.Controls.Add(Me.tabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Настройки"
        Me.tabControl1.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage1.PerformLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage2.ResumeLayout(False)
        Me.tabPage2.PerformLayout()
        CType(Me.pictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private tabPage1 As System.Windows.Forms.TabPage
    Private tabPage2 As System.Windows.Forms.TabPage
    Private checkBox1 As System.Windows.Forms.CheckBox
    Private checkDisableInvalidValue As System.Windows.Forms.CheckBox
    Private label1 As System.Windows.Forms.Label
    Private colorPeacker1 As Norritor.Team.Controls.ColorPeacker
    Private colorPeacker2 As Norritor.Team.Controls.ColorPeacker
    Private label2 As System.Windows.Forms.Label
    Private colorPeacker3 As Norritor.Team.Controls.ColorPeacker
    Private label3 As System.Windows.Forms.Label
    Private colorPeacker4 As Norritor.Team.Controls.ColorPeacker
    Private label4 As System.Windows.Forms.Label
    Private colorPeacker5 As Norritor.Team.Controls.ColorPeacker
    Private label5 As System.Windows.Forms.Label
    Private colorPeacker6 As Norritor.Team.Controls.ColorPeacker
    Private label6 As System.Windows.Forms.Label
    Private checkBox2 As System.Windows.Forms.CheckBox
    Private colorPeacker7 As Norritor.Team.Controls.ColorPeacker
    Private label7 As System.Windows.Forms.Label
    Private checkBox3 As System.Windows.Forms.CheckBox
    Private colorPeacker8 As Norritor.Team.Controls.ColorPeacker
    Private label8 As System.Windows.Forms.Label
    Private pictureBox1 As System.Windows.Forms.PictureBox
    Private pictureBox2 As System.Windows.Forms.PictureBox
    Private label9 As System.Windows.Forms.Label
    Private pictureBox3 As System.Windows.Forms.PictureBox
    Private label10 As System.Windows.Forms.Label
    Private checkBox4 As System.Windows.Forms.CheckBox
    Private checkBox5 As System.Windows.Forms.CheckBox
    Friend tabControl1 As System.Windows.Forms.TabControl
    Private labelReset As System.Windows.Forms.Label
    Private checkBox6 As System.Windows.Forms.CheckBox
End Class
End Namespace
