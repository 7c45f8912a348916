' Plays reveal animations on a picture box: the first image assigned is copied into a byte array
' and hidden, and ShowEffect later redraws it piece by piece. A background thread (doWork) copies
' pixels from bitmapBytes into resultBytes in an order set by the chosen effect. After each step,
' ShowImage moves to the UI thread, builds a fresh bitmap from resultBytes and displays it. The
' Image setter must run first, since ShowEffect does nothing until the source bytes exist.
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Runtime.InteropServices

Namespace Controls

	Class ImageEx
		Inherits PictureBox
		Private currentBitmap As Bitmap
		''' <summary>
		''' Source pixels, captured once by Initialize and not replaced afterwards.
		''' </summary>
		Private bitmapBytes As Byte()
		''' <summary>
		''' Frame under construction: the worker fills it while the UI thread reads it inside
		''' Invoke.
		''' </summary>
		Private resultBytes As Byte()
		Private bytesCount, imageWidth, imageHeight As Integer
		Private bitmapBound As Rectangle = Rectangle.Empty
		Private worker As Thread

		Public Sub New()
			MyBase.New()
		End Sub

		Public Shadows Property Image() As Image
			Get
				Return MyBase.Image
			End Get
			Set(ByVal value As Image)
				MyBase.Image = value
				currentBitmap = CType(value, Bitmap)
				' Only the first non-empty image is captured. Frames later set by ShowImage pass
				' through here too, but they skip Initialize because bitmapBytes already exists.
				If value IsNot Nothing AndAlso bitmapBytes Is Nothing Then
					Initialize()
					' At run time the box is emptied so the effect can reveal the picture, while
					' the designer keeps showing it.
					If Not Me.DesignMode Then
						MyBase.Image = Nothing
					End If
				End If
			End Set
		End Property

		Private Sub Initialize()
			Dim b As New Bitmap(Me.Image)
			imageWidth = Me.Image.Width
			imageHeight = Me.Image.Height
			bitmapBound = New Rectangle(0, 0, imageWidth, imageHeight)


			' Four bytes are taken per pixel, so a 100×50 image gives 20000 bytes.
			bytesCount = Me.Image.Width * Me.Image.Height * 4
			bitmapBytes = New Byte(bytesCount - 1) {}
			Dim bmpData As BitmapData = b.LockBits(bitmapBound, ImageLockMode.ReadOnly, b.PixelFormat)
			Marshal.Copy(bmpData.Scan0, bitmapBytes, 0, bytesCount)
			b.UnlockBits(bmpData)
			b.Dispose()
		End Sub

		Public Sub ShowEffect(ByVal effect As ImageEffects)
			' An effect still playing is not disturbed by a second one.
			If bitmapBytes Is Nothing OrElse (worker IsNot Nothing AndAlso worker.IsAlive) Then Return
			worker = New Thread(New ParameterizedThreadStart(AddressOf doWork))
			worker.Start(effect)
		End Sub

		Private Delegate Sub ShowImageCallback()

		Private Sub ShowImage()
			' doWork runs on its own thread. Invoke waits, so each frame is drawn before the
			' worker copies more pixels. Once the box is closed, the frames left are dropped.
			If Me.InvokeRequired Then
				Dim callback As New ShowImageCallback(AddressOf Me.ShowImage)
				Try
					Me.Invoke(callback)
				Catch ex As InvalidOperationException
				End Try
			Else
				Dim frame As New Bitmap(imageWidth, imageHeight)
				Dim bmpData As BitmapData = frame.LockBits(bitmapBound, ImageLockMode.WriteOnly, frame.PixelFormat)
				Marshal.Copy(resultBytes, 0, bmpData.Scan0, bytesCount)
				frame.UnlockBits(bmpData)
				Dim previous As Image = MyBase.Image
				Me.Image = frame
				' The frame shown before is disposed once it is replaced, so each step keeps only
				' the current frame bitmap alive.
				If previous IsNot Nothing Then previous.Dispose()
				Application.DoEvents()
			End If
		End Sub

		Private Sub doWork(ByVal data As Object)
			Dim effect As ImageEffects = DirectCast(data, ImageEffects)
			resultBytes = New Byte(bytesCount - 1) {}
			Dim rand As New Random(DateTime.Now.Millisecond)
			Dim frameStep As Integer = 0
			Select Case effect
				Case ImageEffects.Sand
					' Aims at about 500 frames: a 200×100 image has 20000 pixels, so a frame is
					' shown each time remaining falls to a multiple of 40, the last one at zero.
					frameStep = Math.Max(1, imageWidth * imageHeight \ 500)
					Dim offsets As Integer() = New Integer(imageWidth * imageHeight - 1) {}
					For i As Integer = 0 To offsets.Length - 1
						offsets(i) = i * 4
					Next i
					Dim remaining As Integer = offsets.Length
					Do
						' Picks one of the pixels not yet copied and fills its slot with the last
						' unpicked offset, so each pixel is copied exactly once, in random order.
						Dim id As Integer = rand.[Next](0, remaining)
						CopyPixel(offsets(id))
						remaining -= 1
						offsets(id) = offsets(remaining)
						If remaining Mod frameStep = 0 Then
							ShowImage()
						End If
					Loop While remaining > 0
				Case ImageEffects.UpDown
					For i As Integer = 0 To imageHeight - 1
						CopyRow(i)
						ShowImage()
					Next i
				Case ImageEffects.DownUp
					For i As Integer = imageHeight - 1 To 0 Step -1
						CopyRow(i)
						ShowImage()
					Next i

				Case ImageEffects.LeftRight
					For i As Integer = 0 To imageWidth - 1
						CopyColumn(i)
						ShowImage()
					Next i
				Case ImageEffects.RightLeft
					For i As Integer = imageWidth - 1 To 0 Step -1
						CopyColumn(i)
						ShowImage()
					Next i
				Case ImageEffects.Test
					Test()


			End Select

		End Sub

		Private Sub Test()
			resultBytes = New Byte(bytesCount - 1) {}
			' Rows are revealed in 30 interleaved passes: pass 0 takes rows 0, 30, 60, pass 1
			' takes rows 1, 31, 61, and so on, covering each row once.
			Dim passes As Integer = 30
			For pass As Integer = 0 To passes - 1
				For i As Integer = pass To imageHeight - 1 Step passes
					CopyRow(i)
					ShowImage()
				Next i

			Next pass
		End Sub


		Private Sub CopyPixel(ByVal pixelNumber As Integer)
			Array.Copy(bitmapBytes, pixelNumber, resultBytes, pixelNumber, 4)
		End Sub

		Private Sub CopyPixel(ByVal col As Integer, ByVal row As Integer)
			' Row-major byte offset: with width 100, column 3 of row 2 starts at byte 812.
			CopyPixel(row * imageWidth * 4 + col * 4)
		End Sub

		Private Sub CopyRow(ByVal row As Integer)
			For i As Integer = 0 To imageWidth - 1
				CopyPixel(i, row)

			Next i
		End Sub

		Private Sub CopyColumn(ByVal col As Integer)
			For i As Integer = 0 To imageHeight - 1
				CopyPixel(col, i)
			Next i
		End Sub

	End Class
End Namespace
