// Test helper: a host window the way the host program joins plugins (menu, status bar, and a
// toolbar inside a ToolStripPanel), plus small plugins of this assembly.
using System;
using System.Drawing;
using System.Net.Mail;
using System.Windows.Forms;
using Norritor.Team.Core;
using Norritor.Team.Core.Attributes;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Norritor.Team.Tests
{
    /// <summary>
    /// Implements both helper interfaces over one Window, so the same object serves as host for
    /// plugins and as settings window for InitProperty. Dispose disposes the window and the
    /// controls added to it; Tabs is never added to it.
    /// </summary>
    class TestHost : IAppHelper, IPropHelper, IDisposable
    {
        // A plain Form, so that a plugin's Deactivate (which closes forms of the plugin's
        // assembly, here this one) leaves the host window open.
        public Form Window = new Form();
        public MenuStrip Menu = new MenuStrip();
        public StatusStrip Status = new StatusStrip();
        public ToolStripPanel Panel = new ToolStripPanel();
        public ToolStrip Tools = new ToolStrip();
        public TabControl Tabs = new TabControl();

        public TestHost()
        {
            // The window is an MDI container so tests can open children with MdiParent =
            // host.Window.
            Window.IsMdiContainer = true;
            Window.Size = new Size(800, 600);
            Panel.Dock = DockStyle.Top;
            Panel.Controls.Add(Tools);
            // The host's own button takes index 0, so the toolbar starts with one item and a
            // plugin's init button lands at index 1.
            Tools.Items.Add(new ToolStripButton("host"));
            Window.Controls.Add(Panel);
            Window.Controls.Add(Menu);
            Window.Controls.Add(Status);
        }

        /// <summary>
        /// Shows the window and pumps messages once, for tests that need created handles and
        /// layout. A plain new TestHost() is enough for tests that don't.
        /// </summary>
        public static TestHost Show()
        {
            TestHost host = new TestHost();
            host.Window.Show();
            Application.DoEvents();
            return host;
        }

        public void Dispose() { Window.Dispose(); }
        public Form Container { get { return Window; } }
        public MenuStrip MainMenu { get { return Menu; } }
        public StatusStrip StatusBar { get { return Status; } }
        public ToolStrip ToolBar { get { return Tools; } }
        /// <summary>
        /// Status text is discarded; no test reads it.
        /// </summary>
        public void SetStatusText(string text) { }
        /// <summary>
        /// The settings form is the same Window that acts as container.
        /// </summary>
        public Form PropertyForm { get { return Window; } }
        public TabControl PropertyTabControl { get { return Tabs; } }
    }

    /// <summary>
    /// The attribute gives PluginType.Game, which the metadata test reads back.
    /// </summary>
    [PluginType(PluginType.Game)]
    class GamePlugin : NorritorTeamPlugin
    {
        /// <summary>
        /// Started counts StartPlugin calls. AskedSize records the last size asked of Image and
        /// stays null until Image is called.
        /// </summary>
        public int Started;
        public ImageSize? AskedSize;

        public GamePlugin(IAppHelper appHelper) : base(appHelper) { }
        public override string Name { get { return "game"; } }
        public override string Author { get { return "author"; } }
        public override MailAddress AuthorMail { get { return new MailAddress("author@mail.example"); } }
        public override DateTime DateCreated { get { return new DateTime(2008, 1, 1); } }
        /// <summary>
        /// Returns a new 16 by 16 bitmap whatever size is asked, after recording that size.
        /// </summary>
        public override Bitmap Image(ImageSize size) { AskedSize = size; return new Bitmap(16, 16); }
        public override void InitProperty(IPropHelper propHelper) { }
        /// <summary>
        /// Activate does nothing but CreateInitButton, so the tests see only the base class's
        /// button handling.
        /// </summary>
        public override void Activate() { CreateInitButton(); }
        public override void StartPlugin(object sender, EventArgs e) { Started++; }
        /// <summary>
        /// Hides the one-argument InitProperty and passes straight to the base's two-argument
        /// overload, so that tests can call it.
        /// </summary>
        public new void InitProperty(IPropHelper propHelper, TabControl tabs) { base.InitProperty(propHelper, tabs); }
    }

    /// <summary>
    /// Carries no PluginType attribute of its own.
    /// </summary>
    class UntypedPlugin : GamePlugin
    {
        public UntypedPlugin(IAppHelper appHelper) : base(appHelper) { }
    }

    /// <summary>
    /// Declared here so that it belongs to the same assembly as the test plugins.
    /// </summary>
    class PluginForm : Form { }
}
