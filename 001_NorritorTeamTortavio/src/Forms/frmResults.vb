' Fills the results list with one row per level, named from LevelNames, and shows in each row the
' first stored result for that level: the player's name, the elapsed time and the short date.
Imports Norritor.Team.Core
Imports Norritor.Team.Tortavio.Properties

Namespace Forms
	Partial Class frmResults
		Inherits Form

		''' <summary>
		''' Names of levels 1..4 as the level menu of frmSudoku shows them.
		''' </summary>
		Private Shared ReadOnly LevelNames As String() = {"Легкий", "Нормальный", "Сложный", "Экстрим"}

		Public Sub New()
			MyBase.New()
			InitializeComponent()
			FillResults()
		End Sub

		Private Sub FillResults()
			For level As Integer = 1 To LevelNames.Length
				Dim item As New ListViewItem(New String() {LevelNames(level - 1), "", "", ""})
				' With no stored results, every row keeps blank name, time and date cells.
				If Settings.Default.Results IsNot Nothing Then
					For Each r As Result In Settings.Default.Results
						If r.Level = level Then
							' Value holds the time in ticks, as frmSudoku.btnOK_Click stores it.
							Dim time As New TimeSpan(CLng(r.Value))
							item.SubItems(1).Text = r.Name
							' Shows hours, minutes, seconds and tenths. For example, 1 h 2 min 3 s
							' 456 ms becomes 01:02:03.4, and whole days are not shown.
							item.SubItems(2).Text = String.Format("{0}:{1}:{2}.{3}", time.Hours.ToString("00"), time.Minutes.ToString("00"), time.Seconds.ToString("00"), (time.Milliseconds \ 100).ToString())
							item.SubItems(3).Text = r.Date.ToShortDateString()
							' Only the first result of a level, in collection order, reaches the
							' list.
							Exit For
						End If
					Next
				End If
				listResults.Items.Add(item)
			Next
		End Sub

		Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
			Close()
		End Sub

	End Class
End Namespace
