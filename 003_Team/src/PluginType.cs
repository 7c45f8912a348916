/// <summary>
/// Перечисление хранит в себе информацию о типе используемого плагина.
/// </summary>
public enum PluginType
{
    /// <summary>
    /// Неизвестный тип.
    /// </summary>
    Unknown,
    /// <summary>
    /// Приложение.
    /// </summary>
    Soft,
    /// <summary>
    /// Игра.
    /// </summary>
    Game,
    /// <summary>
    /// Расширение к игре.
    /// </summary>
    Extension,
    /// <summary>
	/// Для правки приложения.
	/// </summary>
    Tools
}
