Imports System
Imports System.Reflection
Imports System.IO
Imports System.ComponentModel
Imports System.Windows.Forms

Imports Norritor.Team.Tortavio.Controls

Namespace Forms
	Partial Class frmAbout
		Inherits Form

		''' <summary>
		''' Position in the enum's value list of the effect the next picture click plays.
		''' </summary>
		Dim index As Integer

		#Region " Assembly Attribute Accessors "

		Public Sub New()
			MyBase.New()
			InitializeComponent()
		End Sub

		Public ReadOnly Property AssemblyTitle() As String
			Get
				' Falls back to the assembly's file name when the title attribute is missing or
				' empty.
				Dim attributes() As Object = Assembly.GetExecutingAssembly().GetCustomAttributes(GetType(AssemblyTitleAttribute), False)
				If attributes.Length > 0 Then
					Dim titleAttribute As AssemblyTitleAttribute = CType(attributes(0), AssemblyTitleAttribute)
					If titleAttribute.Title <> "" Then
						Return titleAttribute.Title
					End If
				End If
				Return Path.GetFileNameWithoutExtension(Assembly.GetExecutingAssembly().CodeBase)
			End Get
		End Property

		Public ReadOnly Property AssemblyVersion() As String
			Get
				Return Assembly.GetExecutingAssembly().GetName().Version.ToString()
			End Get
		End Property

		Public ReadOnly Property AssemblyDescription() As String
			Get
				Dim attributes() As Object = Assembly.GetExecutingAssembly().GetCustomAttributes(GetType(AssemblyDescriptionAttribute), False)
				If attributes.Length = 0 Then
					Return ""
				End If
				Return CType(attributes(0), AssemblyDescriptionAttribute).Description
			End Get
		End Property

		Public ReadOnly Property AssemblyProduct() As String
			Get
				Dim attributes() As Object = Assembly.GetExecutingAssembly().GetCustomAttributes(GetType(AssemblyProductAttribute), False)
				If attributes.Length = 0 Then
					Return ""
				End If
				Return CType(attributes(0), AssemblyProductAttribute).Product
			End Get
		End Property

		Public ReadOnly Property AssemblyCopyright() As String
			Get
				Dim attributes() As Object = Assembly.GetExecutingAssembly().GetCustomAttributes(GetType(AssemblyCopyrightAttribute), False)
				If attributes.Length = 0 Then
					Return ""
				End If
				Return CType(attributes(0), AssemblyCopyrightAttribute).Copyright
			End Get
		End Property

		Public ReadOnly Property AssemblyCompany() As String
			Get
				Dim attributes() As Object = Assembly.GetExecutingAssembly().GetCustomAttributes(GetType(AssemblyCompanyAttribute), False)
				If attributes.Length = 0 Then
					Return ""
				End If
				Return CType(attributes(0), AssemblyCompanyAttribute).Company
			End Get
		End Property
		#End Region

		Private Sub frmAbout_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs)
			' Started on Shown rather than Load, so the animation begins once the form is on
			' screen.
			imageEx1.ShowEffect(ImageEffects.Sand)
		End Sub

		Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
			' Appends the version to the label's existing text rather than replacing it.
			labelVersion.Text += AssemblyVersion
			labelCopyright.Text = AssemblyCopyright
		End Sub



		Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
			Close()
		End Sub

		Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
			MyBase.WndProc(m)
			' Reporting a client-area hit as a caption hit lets the user move the form by dragging
			' anywhere inside it.
			Const wm_NCHitTest As Integer = &H84
			Const htClient As Integer = 1
			Const htCaption As Integer = 2
			If m.Msg = wm_NCHitTest Then
				If CInt(m.Result) = htClient Then
					m.Result = New IntPtr(htCaption)
				End If
			End If
		End Sub


		Private Sub imageEx1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
			' Enum.GetValues returns the values in ascending numeric order, which sets the cycling
			' order.
			Dim effects As ImageEffects() = DirectCast([Enum].GetValues(GetType(ImageEffects)), ImageEffects())
			imageEx1.ShowEffect(effects(index))
			' Wraps to the first effect after the last. The index advances even when ShowEffect
			' ignores the click because an effect is still playing.
			index = If(index + 1 = effects.Length, 0, index + 1)
		End Sub

	End Class
End Namespace
