/// <summary>
/// Перечисление хранит в себе информацию о размерности картинки в плагине.
/// </summary>
public enum ImageSize
{
    /// <summary>
    /// Определяет размер иконки в 16x16.
    /// </summary>
    Small = 16,
    /// <summary>
    /// Определяет размер иконки в 24x24.
    /// </summary>
    Normal = 24,
    /// <summary>
    /// Определяет размер иконки в 32x32.
    /// </summary>
    Large = 32,
    /// <summary>
    /// Определяет размер иконки в 48x48.
    /// </summary>
    Great = 48
}
