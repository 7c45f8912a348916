/*
 * Serves as the base class for host plugins. At construction it captures the host's main window,
 * menu, status bar and toolbar from an IAppHelper and exposes them to derived plugins. Derived
 * classes supply identity, images, Activate, StartPlugin and InitProperty, while optional metadata
 * has empty or derived defaults. CreateInitButton lazily adds one image button to the main toolbar
 * that calls StartPlugin. Deactivate removes that button and closes every open form whose type
 * comes from the plugin's own assembly. AppendToolBar and the protected InitProperty overload
 * place a plugin's own toolbar and settings tabs into the host.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using System.Reflection;
using System.Net.Mail;
using Norritor.Team.Core.Attributes;

namespace Norritor.Team.Core
{
    /// <summary>
    /// Базовый абстрактный класс "надкасса" который используется для создания проекта.
    /// </summary>
    public abstract class NorritorTeamPlugin : INorritorTeamPlugin, IDisposable
    {
        /// <summary>
        /// Toolbar button created by CreateInitButton; null until it is first created, and null
        /// again after Deactivate.
        /// </summary>
        private ToolStripButton m_initButton;

        public abstract string Name { get; }
        public abstract string Author { get; }
        public abstract MailAddress AuthorMail { get; }
        public abstract DateTime DateCreated { get; }

        public abstract Bitmap Image(ImageSize size);
        public abstract void InitProperty(IPropHelper propHelper);
        public abstract void Activate();
        public abstract void StartPlugin(object sender, EventArgs e);
        
        private IAppHelper m_AppHelper;
        private Form m_MdiForm;
        private MenuStrip m_MainMenu;
        private StatusStrip m_MainStatusBar;
        private ToolStrip m_MainToolBar;
        /// <summary>
        /// Конструктор инициализируемый в классе инициализации.
        /// </summary>
        /// <param name="appHelper">Интерфейсная группа основного приложения.</param>
        public NorritorTeamPlugin(IAppHelper appHelper)
        {
            // All five parts are checked up front, because the properties below return these
            // references without any further checks.
            if (appHelper == null || appHelper.Container == null || appHelper.MainMenu == null || appHelper.StatusBar == null || appHelper.ToolBar == null)
            {
                throw new ArgumentNullException("AppHelper is not valid ...");
            }
            // References are captured once, so the properties keep returning these same objects
            // even if the helper later reports different ones.
            this.m_AppHelper = appHelper;
            this.m_MdiForm = appHelper.Container;
            this.m_MainMenu = appHelper.MainMenu;
            this.m_MainStatusBar = appHelper.StatusBar;
            this.m_MainToolBar = appHelper.ToolBar;
        }
        /// <summary>
        /// Возвращает данные о Версии плагина.
        /// </summary>
        /// <value>
        /// <see cref="Version"/> - версия плагина.
        /// </value>
        public virtual Version Version
        {
            get
            {
                // Assembly resolves from the runtime type, so this is the version of the derived
                // plugin's assembly rather than of this library.
                return Assembly.GetName().Version;
            }
        }
        /// <summary>
        /// Ссылка на сайт разработчика.
        /// </summary>
        /// <value>
        /// Данные о сайте произведенного разработчика.
        /// </value>
        public virtual string AuthorUrl
        {
            get { return string.Empty; }
        }
        
        /// <summary>
        /// ICQ автора плагина.
        /// </summary>
        /// <value>
        /// <see cref="String"/> - номер ICQ автора.
        /// </value>
        public virtual string AuthorICQ 
        {
            get { return string.Empty; }
        }
        /// <summary>
        /// Информация о плагине.
        /// </summary>
        /// <value>
        /// <see cref="String"/> "Информация о плагине".
        /// </value>
        public virtual string Description
        {
            get { return string.Empty; }
        }
        /// <summary>
        /// Возвращает Авторские права плагина.
        /// </summary>
        /// <value>
        /// <see cref="String"/> - "Авторские права".
        /// </value>
        public virtual string Copyright
        {
            get { return "Copyright © Norritor Team, 2008"; }
        }
        /// <summary>
        /// Уведомление об ошибке плагина.
        /// </summary>
        /// <value>
        /// <see cref="MailAddress"/> уведомления об ошибках.
        /// </value>
        public virtual MailAddress ReportMail 
        {
            // Falls back to the author's address unless a derived class overrides it.
            get { return this.AuthorMail; }
        }
        /// <summary>
        /// Лицензионное соглашение.
        /// </summary>
        /// <value>
        /// Используется как возможность интегрирования плагина в платном режиме.
        /// </value>
        public virtual string Lisence
        {
            get { return string.Empty; }
        }
        /// <summary>
        /// Дает возможность  проверить наличие обновления плагина используя методы Update().
        /// </summary>
        /// <seealso cref="Update"/>
        public virtual bool CanUpdate
        {
            get { return false; }
        }
        /// <summary>
        /// Возвращает картинку плагина. Размер маленький.
        /// </summary>
        /// <returns>
        /// <see cref="Bitmap"/> - возвращает картинку с размером <see cref="ImageSize.Small"/> .
        /// </returns>
        public virtual Bitmap Image()
        {
            // Delegates to the abstract overload with the 16-pixel Small size.
            return this.Image(ImageSize.Small);
        }
        /// <summary>
        /// Действие которое содержит в себя проверку обновлений плагина.
        /// </summary>
        public virtual void Update()
        {
        }
        /// <summary>
        /// Используется для сохранения настроек.
        /// </summary>
        public virtual void SaveSettings()
        {
        }
        /// <summary>
        /// Возвращает тип используемого плагина. 
        /// </summary>
        /// <value>
        /// Определяется по атрибуту <see cref="Attributes.PluginTypeAttribute"/>; если он не указан - <see cref="PluginType.Unknown"/>.
        /// </value>
        public PluginType Type
        {
            get
            {
                // Reads only the concrete class, without inherited attributes; the attribute
                // allows a single use, so at most one entry comes back.
                Object[] attributes = this.GetType().GetCustomAttributes(typeof(PluginTypeAttribute), false);
                if (attributes == null || attributes.Length == 0)
                    return PluginType.Unknown;
                return ((PluginTypeAttribute)attributes[0]).Type;
            }
        }
        /// <summary>
        /// Деактивация главной формы. 
        /// </summary>
        /// <remarks>
        /// Данный метод содержит закрытие формы и удаление элементов <see cref="MainToolBar">панели</see>.
        /// </remarks>
        public virtual void Deactivate()
        {
            // Contains guards the removal in case the button was already taken off the toolbar.
            // The field is cleared either way, so the next CreateInitButton builds a fresh button.
            if (this.m_initButton != null && this.MainToolBar.Items.Contains(this.m_initButton))
                this.MainToolBar.Items.Remove(this.m_initButton);
            this.m_initButton = null;
            // Получаем все текущие формы
            List<Form> forms = new List<Form>();
            // Получаем все типы
            List<Type> types = new List<Type>(this.Assembly.GetTypes());
            // Проверяем:
            foreach (Form f in Application.OpenForms)
            {
                // Forms are matched by exact runtime type against the plugin assembly's types, so
                // forms of the host or of other plugins stay open.
                if (types.Contains(f.GetType()))
                {
                    forms.Add(f);
                }
            }
            // Закроем их
            foreach (Form f in forms)
            {
                // Each close is attempted separately; an exception is written to the console and
                // the remaining forms are still closed.
                try
                {
                    f.Close();
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex);
                }
            }
        }
        /// <summary>
        /// Освобождает все ресурсы, используемые данным объектом.
        /// </summary>
        public virtual void Dispose()
        {
        }
        /// <summary>
        /// Получает информацию о сборке, которая содержит представленный в текущем типе элемент.
        /// </summary>
        /// <value>
        /// Указывается сборка, который содержит текущие данные.
        /// </value>
        protected Assembly Assembly
        {
            // Uses GetType(), so this is the assembly that defines the derived plugin class, which
            // both Version and Deactivate rely on.
            get { return Assembly.GetAssembly(this.GetType()); }
        }
        /// <summary>
        /// Интерфейсная группа плагина.
        /// </summary>
        /// <value>
        /// <see cref="IAppHelper"/> - интерфейсная группа основного приложения.
        /// </value>
        public IAppHelper AppHelper
        {
            get { return m_AppHelper; }
        }
        /// <summary>
        /// Главная форма плагина.
        /// </summary>
        /// <value>
        /// <see cref="Form"/> - главное окно приложения.
        /// </value>
        public Form MdiForm
        {
            get { return m_MdiForm; }
        }
        /// <summary>
        /// Верхняя панель меню.
        /// </summary>
        /// <value>
        /// <see cref="MenuStrip"/> - верхняя панель меню.
        /// </value>
        public MenuStrip MainMenu
        {
            get { return m_MainMenu; }
        }
        /// <summary>
        /// Строка состояния.
        /// </summary>
        /// <value>
        /// <see cref="StatusStrip"/> - строка состояния документа.
        /// </value>
        public StatusStrip MainStatusBar
        {
            get { return m_MainStatusBar; }
        }
        /// <summary>
        /// Панель инструментов плагина.
        /// </summary>
        /// <value>
        /// <see cref="ToolStrip"/> - инструментальная панель.
        /// </value>
        public ToolStrip MainToolBar
        {
            get { return m_MainToolBar; }
        }

        /// <summary>
        /// Добавление панели к основной базовой панели.
        /// </summary>
        /// <param name="toolStripToDrag">
        /// <see cref="ToolStrip">Панель-элемент</see>.
        /// </param>
        /// <remarks>
        /// Добавление панели к основной базовой панели используя методы <see cref="ToolStripPanel.PointToRow">получения строки панели</see>
        /// для работы с базовой интегрированной панелью.
        /// </remarks>
        public void AppendToolBar(ToolStrip toolStripToDrag)
        {
            if (toolStripToDrag == null)
            {
                throw new ArgumentNullException("toolStripToDrag");
            }
            // The main toolbar must be hosted in a ToolStripPanel; otherwise this cast throws
            // InvalidCastException.
            ToolStripPanel panel = (ToolStripPanel)this.MainToolBar.Parent;
            ToolStripPanelRow row = panel.PointToRow(this.MainToolBar.Location);
            // Takes the rightmost control of the main toolbar's row, the last entry in that row's
            // Controls array.
            Control lastControl = row.Controls[row.Controls.Length - 1];
            // Joins the new strip just to its right at the same top; for example, a last control
            // at Left 100 with Width 200 places the new strip at x = 300.
            panel.Join(toolStripToDrag, lastControl.Left + lastControl.Width, lastControl.Top);
       }
        /// <summary>
        /// Создает инициализирующую кнопку.
        /// </summary>
        /// <returns>
        /// Возвращает <see cref="ToolStripButton">кнопку</see>.
        /// </returns>
        protected ToolStripButton CreateInitButton()
        {
            // Created only once; later calls return the existing button without adding it to the
            // toolbar again.
            if (this.m_initButton == null)
            {
                this.m_initButton = new ToolStripButton(this.Name, this.Image());
                // Only the image is shown, although Name is still stored as the button text.
                this.m_initButton.DisplayStyle = ToolStripItemDisplayStyle.Image;
                // Clicking the button starts the plugin through the abstract StartPlugin.
                this.m_initButton.Click += new EventHandler(StartPlugin);
                this.MainToolBar.Items.Add(this.m_initButton);
                return this.m_initButton;
            }
            return this.m_initButton;
        }
        /// <summary>
        /// Добавление плагина в вывод информации.
        /// </summary>
        /// <param name="propHelper">
        /// Интерфейсная группа - <see cref="IPropHelper"/> - <see cref="TabControl"/> - вывода информации о плагине.
        /// </param>
        /// <param name="propertyTabControl">
        /// <see cref="TabControl"/> - закладки плагина, которые будут добавлены.
        /// </param>
        /// <exception cref="ArgumentNullException">
        /// Генерируется при отсутствии главных основных составляющих.
        /// <list type="bullet">
        /// <item>Например если не заданы <see cref="IPropHelper"/>.</item>
        /// <item>Если не правильно сформирован <see cref="IPropHelper.PropertyTabControl"/> - <see cref="TabControl"/>.</item>
        /// <item>Если не заданно <see cref="TabControl"/>.</item>
        /// </list>
        /// </exception>
        /// <example>
        /// Основной пример использования плагина.
        /// <code>
        /// PropertyTabControl propertyTabControl = new PropertyTabControl();
        /// propertyTabControl.Location = new System.Drawing.Point(0, 3);
        /// propertyTabControl.Name = <quote>propertyTabControl</quote>;
        /// propertyTabControl.SelectedIndex = 0;
        /// propertyTabControl.Size = new System.Drawing.Size(125, 327);
        /// base.InitProperty(propHelper, propertyTabControl);
        /// </code>
        /// </example>
        protected void InitProperty(IPropHelper propHelper, TabControl propertyTabControl)
        {
            // The three arguments are checked in order, so the first missing one decides which
            // name the exception carries.
            if (propHelper == null)
            {
                throw new ArgumentNullException("propHelper");
            }
            if (propHelper.PropertyTabControl == null)
            {
                throw new ArgumentNullException("propHelper.PropertyTabControl");
            }
            if (propertyTabControl == null)
            {
                throw new ArgumentNullException("propertyTabControl");
            }
            // A copy is walked, since adding a page to the host's control takes it out of this
            // collection.
            TabPage[] pages = new TabPage[propertyTabControl.TabPages.Count];
            ((System.Collections.ICollection)propertyTabControl.TabPages).CopyTo(pages, 0);
            foreach (TabPage page in pages)
            {
                // Each page of the plugin's tab control is added to the host's property tab
                // control.
                propHelper.PropertyTabControl.TabPages.Add(page);
            }
        }
    }
}
