Namespace Forms
	Partial Class frmAbout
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
			Me.labelVersion = New System.Windows.Forms.Label()
			Me.labelCopyright = New System.Windows.Forms.Label()
			Me.label1 = New System.Windows.Forms.Label()
			Me.btnOK = New System.Windows.Forms.Button()
			Me.imageEx1 = New Global.Norritor.Team.Tortavio.Controls.ImageEx()
			CType(Me.imageEx1, System.ComponentModel.ISupportInitialize).BeginInit()
			Me.SuspendLayout()
			' 
			' labelVersion
			' 
			Me.labelVersion.AutoSize = True
			Me.labelVersion.Location = New System.Drawing.Point(15, 133)
			Me.labelVersion.Name = "labelVersion"
			Me.labelVersion.Size = New System.Drawing.Size(119, 14)
			Me.labelVersion.TabIndex = 1
			Me.labelVersion.Text = "Sudoku game.   ver "
			' 
			' labelCopyright
			' 
			Me.labelCopyright.AutoSize = True
			Me.labelCopyright.Location = New System.Drawing.Point(15, 149)
			Me.labelCopyright.Name = "labelCopyright"
			Me.labelCopyright.Size = New System.Drawing.Size(119, 14)
			Me.labelCopyright.TabIndex = 2
			Me.labelCopyright.Text = "Sudoku game.   ver "
			' 
			' label1
			' 
			Me.label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
			Me.label1.Location = New System.Drawing.Point(12, 167)
			Me.label1.Name = "label1"
			Me.label1.Size = New System.Drawing.Size(284, 3)
			Me.label1.TabIndex = 3
			' 
			' btnOK
			' 
			Me.btnOK.Location = New System.Drawing.Point(220, 175)
			Me.btnOK.Name = "btnOK"
			Me.btnOK.Size = New System.Drawing.Size(75, 23)
			Me.btnOK.TabIndex = 4
			Me.btnOK.Text = "OK"
			Me.btnOK.UseVisualStyleBackColor = True
			AddHandler Me.btnOK.Click, AddressOf Me.btnOK_Click
			' 
			' imageEx1
			' 
			Me.imageEx1.Image = Global.Norritor.Team.Tortavio.Properties.Resources.about
			Me.imageEx1.Location = New System.Drawing.Point(12, 13)
			Me.imageEx1.Name = "imageEx1"
			Me.imageEx1.Size = New System.Drawing.Size(284, 117)
			Me.imageEx1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
			Me.imageEx1.TabIndex = 0
			Me.imageEx1.TabStop = False
			AddHandler Me.imageEx1.Click, AddressOf Me.imageEx1_Click
			' 
			' frmAbout
			' 
			Me.AutoScaleDimensions = New System.Drawing.SizeF(7F, 14F)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.BackColor = System.Drawing.Color.WhiteSmoke
			Me.ClientSize = New System.Drawing.Size(308, 207)
			Me.ControlBox = False
			Me.Controls.Add(Me.btnOK)
			Me.Controls.Add(Me.label1)
			Me.Controls.Add(Me.labelCopyright)
			Me.Controls.Add(Me.labelVersion)
			Me.Controls.Add(Me.imageEx1)
			Me.DoubleBuffered = True
			Me.Font = New System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (CByte(204)))
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
			Me.MaximizeBox = False
			Me.MinimizeBox = False
			Me.Name = "frmAbout"
			Me.Padding = New System.Windows.Forms.Padding(10)
			Me.ShowIcon = False
			Me.ShowInTaskbar = False
			Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
			AddHandler Me.Load, AddressOf Me.frmAbout_Load
			AddHandler Me.Shown, AddressOf Me.frmAbout_Shown
			CType(Me.imageEx1, System.ComponentModel.ISupportInitialize).EndInit()
			Me.ResumeLayout(False)
			Me.PerformLayout()

		End Sub

		#End Region
		Private imageEx1 As Global.Norritor.Team.Tortavio.Controls.ImageEx
		Private labelVersion As System.Windows.Forms.Label
		Private labelCopyright As System.Windows.Forms.Label
		Private label1 As System.Windows.Forms.Label
		Private btnOK As System.Windows.Forms.Button
	End Class
End Namespace
