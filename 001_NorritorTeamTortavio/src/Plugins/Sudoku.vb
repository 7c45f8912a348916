' Registers a Sudoku game with the host as a plugin: it supplies fixed descriptive properties,
' picks an icon by requested size, builds settings pages, and opens the game window. Activate must
' run before StartPlugin, because it fills initButton, which StartPlugin hands to each new game
' form. The two fields are the only state shared between calls.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Drawing
Imports Norritor.Team.Core
Imports Norritor.Team.Core.Attributes
Imports System.Net.Mail
Imports Norritor.Team.Tortavio.Forms
Imports Norritor.Team.Tortavio.Properties.Resources

Namespace Plugins

    <PluginType(PluginType.Game)> _
    Public Class Sudoku : Inherits NorritorTeamPlugin

        Public Sub New(ByVal appHelper As IAppHelper)
            ' The helper is passed to the base class unchanged; this class keeps no reference of
            ' its own.
            MyBase.New(appHelper)
        End Sub

        'Наименование приложения
        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Судоку"
            End Get
        End Property

        'Автор  приложения
        Public Overrides ReadOnly Property Author() As String
            Get
                Return "TORTAVIO"
            End Get
        End Property

        'Текущая версия приложения
        Public Overrides ReadOnly Property Version() As System.Version
            Get
                ' The version comes from the executing assembly's metadata, so it follows the
                ' build rather than a literal.
                Return Reflection.Assembly.GetExecutingAssembly.GetName.Version
            End Get
        End Property

        'Страница в сети, где размещено приложение
        Public Overrides ReadOnly Property AuthorUrl() As String
            Get
                Return "http://author.example/"
            End Get
        End Property

        'ICQ автора
        Public Overrides ReadOnly Property AuthorICQ() As String
            Get
                Return "123456789"
            End Get
        End Property

        'E-Mail автора
        Public Overrides ReadOnly Property AuthorMail() As MailAddress
            Get
                Return New MailAddress("author@mail.example", "TORTAVIO")
            End Get
        End Property

        'Описание приложения
        Public Overrides ReadOnly Property Description() As String
            Get
                ' The doubled quotes put literal quote marks around the game name.
                Return "Игра ""Судоку"""
            End Get
        End Property

        'Дата создания приложения
        Public Overrides ReadOnly Property DateCreated() As Date
            Get
                Return New Date(2008, 1, 5)
            End Get
        End Property

        'процедура, возвращающая имеджик приложения
        Public Overrides Function Image(ByVal size As ImageSize) As Bitmap
            ' s starts empty, and only the Normal, Large and Great cases replace it.
            Dim s As System.Drawing.Size = System.Drawing.Size.Empty
            Select Case size
                Case ImageSize.Small
                    ' Small returns the App16 resource itself, with no scaling.
                    Return App16
                Case ImageSize.Normal
                    ' The enum member's numeric value is used as both the width and the height in
                    ' pixels.
                    s = New System.Drawing.Size(ImageSize.Normal, ImageSize.Normal)
                Case ImageSize.Large
                    s = New System.Drawing.Size(ImageSize.Large, ImageSize.Large)
                Case ImageSize.Great
                    s = New System.Drawing.Size(ImageSize.Great, ImageSize.Great)
            End Select

            ' Other sizes get a new bitmap scaled from App64 on every call, e.g. Large gives a
            ' 32 by 32 copy.
            Return New Bitmap(App64, s)
        End Function

        'Инициализация свойств приложения
        Public Overrides Sub InitProperty(ByVal propHelper As IPropHelper)
            ' The form is created only so its tabControl1 can be passed to the base InitProperty.
            ' The Using block disposes it once that call returns.
            Using frm As New frmSettings
                MyBase.InitProperty(propHelper, frm.tabControl1)
            End Using
        End Sub

        'Процедура активации плагина
        Public Overrides Sub Activate()
            ' Until this runs, initButton holds Nothing.
            initButton = CreateInitButton()
        End Sub

        'Процедура запуска плагина
        Public Overrides Sub StartPlugin(ByVal sender As Object, ByVal e As EventArgs)
            ' Each start builds a new form and overwrites mainForm, so the field refers only to
            ' the latest window.
            mainForm = New frmSudoku(initButton, Me)
            ' Setting MdiParent places the game window inside the host's MDI container.
            mainForm.MdiParent = MdiForm
            mainForm.Show()
        End Sub

        'Кнопка запускающая плагин
        Private initButton As ToolStripItem
        Private mainForm As frmSudoku
    End Class
End Namespace
