/*
 * Tests the Nemiro system-settings plugin against a minimal settings window. Clicking the host's
 * settings item must put the hidden system panel into a single added Система tab, even after
 * repeated clicks, and must do nothing when no such window is open. The plugin must also report
 * itself as a tool with a 16 by 16 image.
 */
using System.Windows.Forms;
using Norritor.Nemiro.SystemSettings;
using Xunit;

namespace Norritor.Team.Tests
{
    // The host's settings window as the Nemiro plugin looks for it: type name frmSettings,
    // tabControl1 on the form and a hidden Panel pnlSystem.
    class frmSettings : Form
    {
        /// <summary>
        /// The fields are public so the tests can inspect the tabs and the panel directly.
        /// </summary>
        public TabControl Tabs = new TabControl();
        public Panel System = new Panel();

        public frmSettings()
        {
            Tabs.Name = "tabControl1";
            Tabs.TabPages.Add("general");
            System.Name = "pnlSystem";
            System.Visible = false;
            Controls.Add(Tabs);
            Controls.Add(System);
        }
    }

    public class NemiroPluginTests
    {
        // The host's Manager ▸ mnuSettings item with the plugin activated on it, and child open as
        // an MDI child of the host window.
        static ToolStripMenuItem ActivateWithChild(TestHost host, Form child)
        {
            ToolStripMenuItem manager = new ToolStripMenuItem("Сервис");
            manager.Tag = "Manager";
            ToolStripMenuItem settings = new ToolStripMenuItem("Параметры программы");
            settings.Name = "mnuSettings";
            manager.DropDownItems.Add(settings);
            host.Menu.Items.Add(manager);
            // Activate runs after the Manager menu and its mnuSettings item exist, since the
            // clicks below depend on the plugin having hooked that item.
            new Plugin(host).Activate();
            child.MdiParent = host.Window;
            child.Show();
            return settings;
        }

        [Fact]
        public void SettingsClickShowsSystemTabOnce()
        {
            using (TestHost host = TestHost.Show())
            {
                frmSettings window = new frmSettings();
                ToolStripMenuItem menu = ActivateWithChild(host, window);
                menu.PerformClick();
                menu.PerformClick();
                // There are two clicks but only one added tab, so "general" plus Система gives a
                // count of 2.
                Assert.Equal(2, window.Tabs.TabPages.Count);
                TabPage system = window.Tabs.TabPages[1];
                Assert.Equal("Система", system.Text);
                Assert.Same(system, window.System.Parent);
                window.Tabs.SelectedTab = system;
                // Selecting the tab must make the panel visible, although the window's constructor
                // hid it.
                Assert.True(window.System.Visible);
            }
        }

        [Fact]
        public void SettingsClickWithoutWindowDoesNothing()
        {
            using (TestHost host = TestHost.Show())
            {
                // The only child is a plain Form, not frmSettings, so the click must open nothing;
                // MdiChildren still holds just that child.
                ActivateWithChild(host, new Form()).PerformClick();
                Assert.Single(host.Window.MdiChildren);
            }
        }

        [Fact]
        public void IsToolWithLogo()
        {
            using (TestHost host = new TestHost())
            {
                Plugin plugin = new Plugin(host);
                Assert.Equal(PluginType.Tools, plugin.Type);
                // The image is expected to be 16 by 16 even when the Great size is asked for.
                Assert.Equal(new System.Drawing.Size(16, 16), plugin.Image(ImageSize.Great).Size);
            }
        }
    }
}
