/*
 * Serves as a base MDI child window that adds a WindowStateChanged event and a hook for merging
 * toolbars. Window-state changes are detected only on resize: OnResize compares the cached state
 * with the current one and, on a change, calls OnWindowStateChanged. MergeStyle picks what
 * triggers the empty, overridable MergeStrips. Under Activate it runs on activation and
 * deactivation. Under Maximized it runs on entering and leaving the maximized state. When an
 * InitButton is given, it is disabled from Load until FormClosed, so the toolbar button that opens
 * the form cannot be used while this instance is open.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Norritor.Team.Core.Forms
{
    /// <summary>
    /// Возможные варианты слияния тулстрипов при изменении статуса главного окна.
    /// </summary>
    public enum MergeStripStyle
    {
        /// <summary>
        /// При активизации дочернего окна.
        /// </summary>
        Activate = 0,
        /// <summary>
        /// При развертывании дочернего окна на весь экран.
        /// </summary>
        Maximized = 1
    }
    /// <summary>
    /// Родительская форма для Norritor версии результирующей формы MDI класса.
    /// </summary>
    /// <remarks>
    /// Предназначена для нормального объединения главного и тулстрипов по свойству <see cref="MergeStyle"/> и работы с основной <see cref="IAppHelper">интерфейсной группой</see> 
    /// через свойство <see cref="AppHelper"/>.
    /// </remarks>
    public class NorriTorForm : Form
    {
        /// <summary>
        /// Last window state seen by OnResize; comparing against it is how a state change is told
        /// apart from an ordinary resize.
        /// </summary>
        private FormWindowState windowState;
        private IAppHelper _AppHelper;
        private ToolStripButton _InitButton;
        /// <summary>
        /// Left at the enum's zero value, which is Activate, matching the DefaultValue attribute on
        /// MergeStyle.
        /// </summary>
        private MergeStripStyle _MergeStyle;
        /// <summary>
        /// Backing delegate for WindowStateChanged; add and remove lock on the form instance so
        /// that concurrent subscriptions do not lose handlers.
        /// </summary>
        private EventHandler windowStateChanged;
        private IContainer components;
        /// <summary>
        /// Наступает при изменении свойства <see cref="Form.WindowState">WindowState</see>.
        /// </summary>
        public event EventHandler WindowStateChanged
        {
            add
            {
                lock (this)
                    windowStateChanged += value;
            }
            remove
            {
                lock (this)
                    windowStateChanged -= value;
            }
        }
        /// <summary>
        /// Создает новый экземпляр класса <see cref="Norritor.Team.Core.Forms.NorriTorForm">NorriTorForm</see>.
        /// </summary>
        public NorriTorForm()
        {
            this.InitializeComponent();
            // Cached after InitializeComponent so that later comparisons in OnResize start from
            // the form's real initial state.
            this.windowState = this.WindowState;
        }
        /// <summary>
		/// Создает новый экземпляр класса <see cref="Norritor.Team.Core.Forms.NorriTorForm">NorriTorForm</see>.
		/// </summary>
        /// <param name="appHelper"> 
        /// <see cref="IAppHelper">Интерфейсная группа</see> приложения.
        /// </param>
        public NorriTorForm(IAppHelper appHelper)
            : this()
        {
            // The setter is private, so the helper can be supplied only through these
            // constructors.
            this.AppHelper = appHelper;
        }
        /// <summary>
		/// Создает новый экземпляр класса <see cref="Norritor.Team.Core.Forms.NorriTorForm">NorriTorForm</see>.
		/// </summary>
        /// <param name="appHelper"> 
        /// <see cref="IAppHelper">Интерфейсная группа</see> приложения.
        /// </param>
        /// <param name="initButton">
        /// Кнопка <see cref="ToolStrip">ToolStrip</see> приложения для инициализации этой формы.
        /// </param>
        public NorriTorForm(IAppHelper appHelper, ToolStripButton initButton)
            : this(appHelper)
        {
            // The this(...) chain has already run InitializeComponent, cached the state and stored
            // the helper before the button is assigned.
            this.InitButton = initButton;
        }
        /// <summary>
		/// Возвращает <see cref="IAppHelper">интерфейсную группу</see> главного MDI окна приложения.
		/// </summary>
		[Browsable(false)]
        public IAppHelper AppHelper
        {
            get { return this._AppHelper; }
            private set { this._AppHelper = value; }
        }
        /// <summary>
		/// Возвращает кнопку приложения для инициализации этой формы.
		/// </summary>
		[Browsable(false)]
        public ToolStripButton InitButton
        {
            get { return this._InitButton; }
            private set { this._InitButton = value; }
        }
        /// <summary>
        /// Получает или задает возможные варианты слияния тулстрипов при изменении статуса главного окна.
        /// </summary>
        [DefaultValue(typeof(MergeStripStyle), "Activate")]
        public MergeStripStyle MergeStyle
        {
            get { return this._MergeStyle; }
            set { this._MergeStyle = value; }
        }
        /// <summary>
        /// Вызывает событие <see cref="Form.Load">Load</see>.
        /// </summary>
        /// <param name="e">
        /// Объект <see cref="T:System.EventArgs"/>, содержащий данные события.
        /// </param>
        protected override void OnLoad(EventArgs e)
        {
            // The button is disabled before base.OnLoad raises Load, so Load handlers already see
            // it disabled; a null button, as from the first two constructors, is skipped.
            if (this.InitButton != null)
                this.InitButton.Enabled = false;
            base.OnLoad(e);
        }
        /// <summary>
        /// Вызывает событие <see cref="Form.Resize">Resize</see>.
        /// </summary>
        /// <param name="e">
        /// Объект <see cref="T:System.EventArgs"/>, содержащий данные события.
        /// </param>
        protected override void OnResize(EventArgs e)
        {
            // Example: maximizing changes the cache from Normal to Maximized and raises the event
            // once, while later plain resizes leave the two states equal and raise nothing.
            if (this.windowState != this.WindowState)
            {
                this.windowState = this.WindowState;
                // Raised before base.OnResize, so merging under the Maximized style is finished
                // before Resize handlers run.
                this.OnWindowStateChanged(EventArgs.Empty);
            }
            base.OnResize(e);
        }
        /// <summary>
        /// Вызывает событие <see cref="Form.FormClosed">FormClosed</see>.
        /// </summary>
        /// <param name="e">
        /// Объект <see cref="T:System.EventArgs"/>, содержащий данные события.
        /// </param>
        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            // Re-enables the button after the form closes, so the host can open it again.
            if (this.InitButton != null)
                this.InitButton.Enabled = true;
            base.OnFormClosed(e);
        }
        /// <summary>
        /// Вызывает событие <see cref="Form.Activated">Activated</see> и объединяет тулстрипы по свойству <see cref="MergeStyle"/>.
        /// </summary>
        /// <param name="e">
        /// Объект <see cref="T:System.EventArgs"/>, содержащий данные события.
        /// </param>
        protected override void OnActivated(EventArgs e)
        {
            // Under the Maximized style activation does nothing here, and merging then follows
            // only the window state.
            if (this.MergeStyle == MergeStripStyle.Activate)
                this.MergeStrips(true);
            base.OnActivated(e);
        }
        /// <summary>
        /// Вызывает событие <see cref="Form.Deactivate">Deactivate</see> и разделяет тулстрипы по свойству <see cref="MergeStyle"/>.
        /// </summary>
        /// <param name="e">
        /// Объект <see cref="T:System.EventArgs"/>, содержащий данные события.
        /// </param>
        protected override void OnDeactivate(EventArgs e)
        {
            if (this.MergeStyle == MergeStripStyle.Activate)
                this.MergeStrips(false);
            base.OnDeactivate(e);
        }
        /// <summary>
        /// Вызывает событие <see cref="WindowStateChanged">WindowStateChanged</see>.
        /// </summary>
        /// <param name="e">
        /// Объект <see cref="EventArgs"/>, содержащий данные события.
        /// </param>
        protected virtual void OnWindowStateChanged(EventArgs e)
        {
            // Merges when the new state is Maximized and unmerges for Normal or Minimized; the
            // merge runs before subscribers are notified.
            if (this.MergeStyle == MergeStripStyle.Maximized)
                this.MergeStrips(this.WindowState == FormWindowState.Maximized);
            if (this.windowStateChanged != null)
                this.windowStateChanged(this, e);
        }
        /// <summary>
		/// Интегрирует текущую тулстрипу в связке с <see cref="IAppHelper.ToolBar">ToolBar</see> основного приложения: на активацию этой формы и обратно вытащить в текущую MDI форму.
		/// </summary>
		/// <param name="merge">Указывает обратно вытащить тулстрипу в текущую MDI форму.</param>
        protected virtual void MergeStrips(bool merge) { }
        /// <summary>
        /// Освобождает неуправляемые, и при необходимости, управляемые ресурсы.
        /// </summary>
        /// <param name="disposing">
        /// Значение true для освобождения управляемых и неуправляемых ресурсов; значение false для освобождения только неуправляемых ресурсов.
        /// </param>
        protected override void Dispose(bool disposing)
        {
            // InitializeComponent never assigns the private components field, so in this class
            // only base.Dispose does any work.
            if (disposing && components != null)
                components.Dispose();
            base.Dispose(disposing);
        }
        /// <summary>
        /// Sets a fixed 292 by 266 client size and font-based autoscaling; layout is suspended
        /// around the changes so it is computed once.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(292, 266);
            this.Name = "NorriTorForm";
            this.Text = "NorriTorForm";
            this.ResumeLayout(false);
        }
    }
}
