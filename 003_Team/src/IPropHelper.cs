using System.Windows.Forms;

/// <summary>
/// Определяет внешний вид и поведения главных интерфейсов.
/// </summary>
public interface IPropHelper
{
    /// <summary>
    /// Возвращает интерфейс главного окна.
    /// </summary>
    /// <value>
    /// <see cref="System.Windows.Forms.Form">Форма</see> - интерфейс используемой формы.
    /// </value>
    Form PropertyForm { get; }
    /// <summary>
    /// Возвращает страницу информации.
    /// </summary>
    /// <value>
    /// <see cref="TabControl">Страницу информации</see> - интерфейс информационной панели.
    /// </value>
    TabControl PropertyTabControl { get; }
}
