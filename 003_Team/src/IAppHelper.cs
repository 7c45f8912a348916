using System.Windows.Forms;

/// <summary>
/// Определяет главные <see cref="T:Norritor.Team.Core.NorritorTeamPlugin">плагиновые интерфейсы присутствия</see>.
/// </summary>
public interface IAppHelper
{
	/// <summary>
	/// Возвращает интерфейс главного окна.
	/// </summary>
	/// <value> <see cref="System.Windows.Forms.Form"/> - главное окно. </value>
	Form Container { get; }
	/// <summary>
	/// Возвращает главную панель меню приложения для <see cref="T:Norritor.Team.Core.NorritorTeamPlugin">плагинов</see>.
	/// </summary>
	/// <value> <see cref="MenuStrip"/> - основное меню. </value>
	MenuStrip MainMenu { get; }
	/// <summary>
	/// Возвращает строку состояния программы применения интергации <see cref="T:Norritor.Team.Core.NorritorTeamPlugin">плагинов</see>.
	/// </summary>
	/// <value> <see cref="StatusStrip"/> - строка состояния приложения. </value>
	StatusStrip StatusBar { get; }
	/// <summary>
	/// Возвращает панель инструментов с кнопками для инициализации некоторых пунктов меню.
	/// </summary>
	/// <value> <see cref="ToolStrip"/> - панель инструментов. </value>
	ToolStrip ToolBar { get; }
	/// <summary>
	/// Устанавливает текст в <see cref="StatusStrip">строке состояния</see> приложения.
	/// </summary>
	/// <param name="text">
	/// Новый текст.
	/// </param>
	/// <example>
	/// Пример установки текста в строке состояния:
	/// <code>
	/// StatusStripLabel statusStripLabel = new StatusStripLabel();
	/// statusStripLabel.Name = <quote>mapControlStatusLabel</quote>;
	/// statusStripLabel.Size = new System.Drawing.Size(50, 12);
	/// statusStripLabel.Text = <quote>0:0 - 120</quote>;
	/// statusStripLabel.RightToLeft = System.Windows.Forms.RightToLeft.No;
	/// iface.StatusBar.Items.Add(statusStripLabel);
	/// </code>
	/// </example>
	void SetStatusText(string text);
}
