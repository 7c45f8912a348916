Namespace Forms
	Partial Class frmResults
		''' <summary>
		''' Required designer variable.
		''' </summary>
		Private components As System.ComponentModel.IContainer = Nothing

		''' <summary>
		''' Clean up any resources being used.
		''' </summary>
		''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing AndAlso (components IsNot Nothing) Then
				components.Dispose()
			End If
			MyBase.Dispose(disposing)
		End Sub

		#Region "Windows Form Designer generated code"

		''' <summary>
		''' Required method for Designer support - do not modify
		''' the contents of this method with the code editor.
		''' </summary>
		Private Sub InitializeComponent()
			Me.pictureBox1 = New System.Windows.Forms.PictureBox()
			Me.label1 = New System.Windows.Forms.Label()
			Me.listResults = New System.Windows.Forms.ListView()
			Me.columnLevel = New System.Windows.Forms.ColumnHeader()
			Me.columnName = New System.Windows.Forms.ColumnHeader()
			Me.columnTime = New System.Windows.Forms.ColumnHeader()
			Me.columnDate = New System.Windows.Forms.ColumnHeader()
			Me.btnOK = New System.Windows.Forms.Button()
			CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
			Me.SuspendLayout()
			' 
			' pictureBox1
			' 
			Me.pictureBox1.Image = Global.Norritor.Team.Tortavio.Properties.Resources.star_yellow_new
			Me.pictureBox1.Location = New System.Drawing.Point(12, 12)
			Me.pictureBox1.Name = "pictureBox1"
			Me.pictureBox1.Size = New System.Drawing.Size(48, 48)
			Me.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
			Me.pictureBox1.TabIndex = 0
			Me.pictureBox1.TabStop = False
			' 
			' label1
			' 
			Me.label1.AutoSize = True
			Me.label1.Font = New System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
			Me.label1.Location = New System.Drawing.Point(70, 26)
			Me.label1.Name = "label1"
			Me.label1.Size = New System.Drawing.Size(190, 19)
			Me.label1.TabIndex = 1
			Me.label1.Text = "Таблица результатов"
			' 
			' listResults
			' 
			Me.listResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnLevel, Me.columnName, Me.columnTime, Me.columnDate})
			Me.listResults.FullRowSelect = True
			Me.listResults.GridLines = True
			Me.listResults.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
			Me.listResults.Location = New System.Drawing.Point(12, 70)
			Me.listResults.MultiSelect = False
			Me.listResults.Name = "listResults"
			Me.listResults.Size = New System.Drawing.Size(384, 110)
			Me.listResults.TabIndex = 2
			Me.listResults.UseCompatibleStateImageBehavior = False
			Me.listResults.View = System.Windows.Forms.View.Details
			' 
			' columnLevel
			' 
			Me.columnLevel.Text = "Уровень"
			Me.columnLevel.Width = 90
			' 
			' columnName
			' 
			Me.columnName.Text = "Имя"
			Me.columnName.Width = 120
			' 
			' columnTime
			' 
			Me.columnTime.Text = "Время"
			Me.columnTime.Width = 80
			' 
			' columnDate
			' 
			Me.columnDate.Text = "Дата"
			Me.columnDate.Width = 80
			' 
			' btnOK
			' 
			Me.btnOK.Location = New System.Drawing.Point(321, 190)
			Me.btnOK.Name = "btnOK"
			Me.btnOK.Size = New System.Drawing.Size(75, 23)
			Me.btnOK.TabIndex = 3
			Me.btnOK.Text = "OK"
			Me.btnOK.UseVisualStyleBackColor = True
			AddHandler Me.btnOK.Click, AddressOf Me.btnOK_Click
			' 
			' frmResults
			' 
			Me.AcceptButton = Me.btnOK
			Me.AutoScaleDimensions = New System.Drawing.SizeF(7F, 14F)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.BackColor = System.Drawing.Color.WhiteSmoke
			Me.ClientSize = New System.Drawing.Size(408, 223)
			Me.Controls.Add(Me.btnOK)
			Me.Controls.Add(Me.listResults)
			Me.Controls.Add(Me.label1)
			Me.Controls.Add(Me.pictureBox1)
			Me.Font = New System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (CByte(204)))
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
			Me.MaximizeBox = False
			Me.MinimizeBox = False
			Me.Name = "frmResults"
			Me.ShowIcon = False
			Me.ShowInTaskbar = False
			Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
			Me.Text = "Судоку - рекорды"
			CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
			Me.ResumeLayout(False)
			Me.PerformLayout()

		End Sub

		#End Region
		Private pictureBox1 As System.Windows.Forms.PictureBox
		Private label1 As System.Windows.Forms.Label
		Friend listResults As System.Windows.Forms.ListView
		Private columnLevel As System.Windows.Forms.ColumnHeader
		Private columnName As System.Windows.Forms.ColumnHeader
		Private columnTime As System.Windows.Forms.ColumnHeader
		Private columnDate As System.Windows.Forms.ColumnHeader
		Private btnOK As System.Windows.Forms.Button
	End Class
End Namespace
