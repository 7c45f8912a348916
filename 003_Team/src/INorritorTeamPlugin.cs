using System;
using System.Drawing;
using System.Net.Mail;

/// <summary>
/// Данный интерфейс задаёт набор инструментов необходимый для интегрированного плагина <see cref="T:Norritor.Team.Core.NorritorTeamPlugin">интерфейсная группа приложения</see>.
/// </summary>
public interface INorritorTeamPlugin : IDisposable
{
    /// <summary>
	/// Возвращает имя плагина.
	/// </summary>
	/// <value> <see cref="string"/> - имя плагина. </value>
    string Name { get; }
    /// <summary>
	/// Возвращает версию плагина.
	/// </summary>
	/// <value> <see cref="Version"/> - версия плагина. </value>
    Version Version { get; }
    /// <summary>
	/// Возвращает автора плагина.
	/// </summary>
	/// <value> <see cref="string"/> - автор плагина. </value>
    string Author { get; }
    /// <summary>
	/// Возвращает ссылку на сайте производителя плагина.
	/// </summary>
	/// <value> <see cref="string"/> - ссылка на сайт производителя. </value>
    string AuthorUrl { get; }
    /// <summary>
	/// Возвращает ссылку на почтовый ящик создателя плагина.
	/// </summary>
	/// <value> <see cref="MailAddress"/> - уведомление о создание плагина. </value>
    MailAddress AuthorMail { get; }
    /// <summary>
    /// Возвращает значение ICQ основного автора плагина.
    /// </summary>
    /// <value> <see cref="string"/> ICQ автора плагина. </value>
    /// <seealso cref="AuthorMail"/>
    string AuthorICQ { get; }
    /// <summary>
	/// Возвращает дату создания плагина.
	/// </summary>
	/// <value>
	/// <see cref="DateTime"/> - создания плагина.
	/// </value>
    DateTime DateCreated { get; }
    /// <summary>
    /// Возвращает адрес для уведомлений об ошибках плагина.
    /// </summary>
    /// <value> <see cref="MailAddress"/> - уведомление об ошибке плагина. </value>
    /// <seealso cref="AuthorMail"/>
    /// <seealso cref="AuthorICQ"/>
    MailAddress ReportMail { get; }
    /// <summary>
	/// Возвращает описание плагина.
	/// </summary>
	/// <value> <see cref="string"/> - описание плагина. </value>
    string Description { get; }
    /// <summary>
	/// Возвращает лицензионные права на плагин.
	/// </summary>
	/// <value> <see cref="string"/> - лицензионное соглашение. </value>
    string Lisence { get; }
    /// <summary>
	/// Возвращает информацию об авторских правах плагина.
	/// </summary>
	/// <value> <see cref="string"/> - информация об авторских правах. </value>
    string Copyright { get; }
    /// <summary>
	/// Возвращает информацию о возможности обновления плагина.
	/// </summary>
	/// <value>
	/// true: (возможно обновление через процедуру обновления);
	/// false: (невозможно).
	/// </value>
    bool CanUpdate { get; }
    /// <summary>
	/// Возвращает тип используемого плагина. 
	/// </summary>
	/// <value>
	/// См раздел <see cref="PluginType">Возможные плагинные типы</see>.
	/// </value>
	/// <remarks>
	/// Определяется атрибутом <see cref="T:Norritor.Team.Core.Attributes.PluginTypeAttribute"/>.
	/// </remarks>
    PluginType Type { get; }
    /// <summary>
    /// Возвращает картинку плагина. Размер маленький. 
    /// </summary>
    /// <returns>
    /// <see cref="Bitmap"/> - возвращает картинку с размером <see cref="ImageSize.Small">16x16</see> .
    /// </returns>
    Bitmap Image();
    /// <summary>
    /// Возвращает картинку плагина в указанном <see cref="ImageSize">размере</see>.
    /// </summary>
    /// <param name="size">В перечислении <see cref="ImageSize"/> - указан необходимый размер для картинки.</param>
    /// <remarks>
    /// Можно определить размер <see cref="ImageSize"/>.
    /// </remarks>
    /// <returns>
    /// <see cref="Bitmap"/> - возвращает картинку <see cref="ImageSize"/> .
    /// </returns>
    Bitmap Image(ImageSize size);
    /// <summary>
    /// Действие которое содержит в себя проверку обновлений плагина. 
    /// </summary>
    /// <seealso cref="CanUpdate"/>
    void Update();
    /// <summary>
    /// Используется для сохранения настроек плагина.
    /// </summary>
    void SaveSettings();
    /// <summary>
	/// Инициализация плагина методами состоит в использовании интерфейсной группы плагина для интегрирования плагина в панель инструментов.
	/// </summary>
    void Activate();
    /// <summary>
	/// Деактивация главной формы. 
	/// </summary>
	/// <remarks>
	/// Данный метод содержит удаление элементов из панели в случае закрытия плагина.
	/// </remarks>
    void Deactivate();
    /// <summary>
	/// Добавляет плагин в раздел панели информации.
	/// </summary>
	/// <param name="propHelper">
	/// Интерфейсная группа плагина.
	/// </param>
	/// <remarks>
	/// Метод добавляет закладки плагина в <see cref="IPropHelper.PropertyTabControl"/>.
	/// </remarks>
    void InitProperty(IPropHelper propHelper);
}
