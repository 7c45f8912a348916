/*
 * Tests the NorritorTeamPlugin base class through GamePlugin and UntypedPlugin. It covers argument
 * checks on construction and in InitProperty, the init button on the host toolbar, cleanup in
 * Deactivate, appending a toolbar, moving settings tabs into the host, and metadata taken from
 * attributes and the assembly. Each test builds and disposes its own TestHost, and tests that need
 * layout or open forms use TestHost.Show.
 */
using System;
using System.Windows.Forms;
using Xunit;

namespace Norritor.Team.Tests
{
    public class NorritorTeamPluginTests
    {
        [Fact]
        public void RefusesHelperWithMissingPart()
        {
            using (TestHost host = new TestHost())
            {
                // ToolBar returns Tools, so nulling Tools leaves the helper with a missing part.
                // The constructor must reject that just as it rejects a null helper.
                host.Tools = null;
                Assert.Throws<ArgumentNullException>(() => new GamePlugin(host));
                Assert.Throws<ArgumentNullException>(() => new GamePlugin(null));
            }
        }

        [Fact]
        public void InitButtonIsAddedOnceAndStartsPlugin()
        {
            using (TestHost host = new TestHost())
            {
                GamePlugin plugin = new GamePlugin(host);
                plugin.Activate();
                plugin.Activate();
                // Activate runs twice, yet only one button is added: the host's own "host" button
                // plus the plugin's gives 2.
                Assert.Equal(2, host.Tools.Items.Count);
                ToolStripButton button = (ToolStripButton)host.Tools.Items[1];
                Assert.NotNull(button.Image);
                // Clicking the button must reach StartPlugin, which counts the starts.
                button.PerformClick();
                Assert.Equal(1, plugin.Started);
            }
        }

        [Fact]
        public void DeactivateRemovesButtonAndClosesOnlyPluginForms()
        {
            using (TestHost host = TestHost.Show())
            {
                GamePlugin plugin = new GamePlugin(host);
                plugin.Activate();
                PluginForm own = new PluginForm();
                Form other = new Form();
                own.Show();
                other.Show();
                plugin.Deactivate();
                Assert.Single(host.Tools.Items);
                // PluginForm is declared in this assembly, as GamePlugin is, so Deactivate closes
                // it. A plain Form comes from System.Windows.Forms and stays open, so the test
                // closes it itself.
                Assert.True(own.IsDisposed);
                Assert.False(other.IsDisposed);
                other.Close();
            }
        }

        [Fact]
        public void AppendToolBarJoinsStripRightOfHostToolbarInItsRow()
        {
            using (TestHost host = TestHost.Show())
            {
                GamePlugin plugin = new GamePlugin(host);
                ToolStrip strip = new ToolStrip(new ToolStripButton("plugin"));
                strip.Dock = DockStyle.None;
                plugin.AppendToolBar(strip);
                // The strip must end up in the host's ToolStripPanel, not docked on the window.
                Assert.Same(host.Panel, strip.Parent);
                // Mono lays the row out later; the row's order already puts the strip right of
                // the host toolbar.
                Assert.Equal(new Control[] { host.Tools, strip }, host.Panel.PointToRow(host.Tools.Location).Controls);
                // A null strip is refused.
                Assert.Throws<ArgumentNullException>(() => plugin.AppendToolBar(null));
            }
        }

        [Fact]
        public void InitPropertyMovesEveryTabIntoHost()
        {
            using (TestHost host = new TestHost())
            {
                TabControl tabs = new TabControl();
                tabs.TabPages.Add("one");
                tabs.TabPages.Add("two");
                new GamePlugin(host).InitProperty(host, tabs);
                Assert.Equal(new[] { "one", "two" }, new[] { host.Tabs.TabPages[0].Text, host.Tabs.TabPages[1].Text });
                // The tabs are moved, not copied: the host receives them in order and the source
                // control is left empty.
                Assert.Empty(tabs.TabPages);
            }
        }

        [Fact]
        public void InitPropertyNamesFirstMissingArgument()
        {
            using (TestHost host = new TestHost())
            {
                GamePlugin plugin = new GamePlugin(host);
                Assert.Equal("propHelper", Assert.Throws<ArgumentNullException>(() => plugin.InitProperty(null, null)).ParamName);
                Assert.Equal("propertyTabControl", Assert.Throws<ArgumentNullException>(() => plugin.InitProperty(host, null)).ParamName);
                host.Tabs = null;
                // Here host.Tabs is null and the tabs argument is still null, yet the host's tab
                // control is the one named. So PropertyTabControl is checked before the tabs
                // argument.
                Assert.Equal("propHelper.PropertyTabControl", Assert.Throws<ArgumentNullException>(() => plugin.InitProperty(host, null)).ParamName);
            }
        }

        [Fact]
        public void MetadataComesFromPluginClassAndAssembly()
        {
            using (TestHost host = new TestHost())
            {
                GamePlugin plugin = new GamePlugin(host);
                Assert.Equal(PluginType.Game, plugin.Type);
                // UntypedPlugin inherits GamePlugin but has no attribute of its own, and the test
                // expects Unknown, so the type is not taken from the base class's attribute.
                Assert.Equal(PluginType.Unknown, new UntypedPlugin(host).Type);
                // The version is expected to come from the assembly that holds GamePlugin.
                Assert.Equal(new Version(2, 3, 4, 5), plugin.Version);
                // GamePlugin does not override ReportMail, so it must fall back to AuthorMail.
                Assert.Equal(plugin.AuthorMail, plugin.ReportMail);
                plugin.Image();
                // Calling Image() with no size must ask for Small.
                Assert.Equal(ImageSize.Small, plugin.AskedSize);
            }
        }
    }
}
