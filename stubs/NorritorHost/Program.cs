/*
 * STAND-IN for the host program («Norritor World») that loads the plugins; the host itself is not
 * part of this project. It does only the host's part: an MDI main window that implements IAppHelper
 * (menu with the "Manager" item mnuSettings, status bar, toolbar in a top ToolStripPanel), loads
 * every NorritorTeamPlugin from the assemblies in its own folder, calls Activate, opens the settings
 * window (frmSettings) and on closing saves, deactivates and disposes the plugins.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using Norritor.Team.Core;

namespace NorritorHost
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.Run(new MainForm());
        }
    }

    class MainForm : Form, IAppHelper
    {
        private MenuStrip mainMenu = new MenuStrip();
        private StatusStrip statusBar = new StatusStrip();
        private ToolStripStatusLabel statusLabel = new ToolStripStatusLabel();
        private ToolStripPanel toolPanel = new ToolStripPanel();
        private ToolStrip toolBar = new ToolStrip();
        private List<NorritorTeamPlugin> plugins = new List<NorritorTeamPlugin>();
        private frmSettings settings;

        public MainForm()
        {
            Text = "Norritor World";
            IsMdiContainer = true;
            Size = new System.Drawing.Size(1000, 760);

            ToolStripMenuItem file = new ToolStripMenuItem("Файл");
            file.DropDownItems.Add("Выход", null, delegate { Close(); });
            ToolStripMenuItem manager = new ToolStripMenuItem("Сервис");
            manager.Tag = "Manager";
            ToolStripMenuItem mnuSettings = new ToolStripMenuItem("Параметры программы");
            mnuSettings.Name = "mnuSettings";
            mnuSettings.Click += new EventHandler(mnuSettings_Click);
            manager.DropDownItems.Add(mnuSettings);
            mainMenu.Items.AddRange(new ToolStripItem[] { file, manager });

            // Empty text: under Mono a plugin's status label replaces this one by matching Text.
            statusLabel.Spring = true;
            statusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            statusBar.Items.Add(statusLabel);

            toolPanel.Dock = DockStyle.Top;
            toolPanel.Controls.Add(toolBar);

            Controls.Add(toolPanel);
            Controls.Add(mainMenu);
            Controls.Add(statusBar);
            // MainMenuStrip stays unset: the plugins merge their menus by hand, and Mono's own MDI
            // merge would revert the game's menu before the game does.

            LoadPlugins();
        }

        private void LoadPlugins()
        {
            foreach (string file in Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll"))
            {
                Type[] types;
                try
                {
                    types = Assembly.LoadFrom(file).GetTypes();
                }
                catch (ReflectionTypeLoadException ex)
                {
                    types = ex.Types;
                }
                catch (BadImageFormatException)
                {
                    continue;
                }
                foreach (Type type in types)
                {
                    if (type != null && !type.IsAbstract && typeof(NorritorTeamPlugin).IsAssignableFrom(type))
                    {
                        NorritorTeamPlugin plugin = (NorritorTeamPlugin)Activator.CreateInstance(type, (IAppHelper)this);
                        plugins.Add(plugin);
                        plugin.Activate();
                    }
                }
            }
        }

        private void mnuSettings_Click(object sender, EventArgs e)
        {
            if (settings == null || settings.IsDisposed)
            {
                settings = new frmSettings(plugins);
                settings.MdiParent = this;
                settings.Show();
            }
            else
                settings.Activate();
        }

        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            foreach (NorritorTeamPlugin plugin in plugins)
            {
                plugin.SaveSettings();
                plugin.Deactivate();
                plugin.Dispose();
            }
            base.OnFormClosed(e);
        }

        public new Form Container { get { return this; } }
        public MenuStrip MainMenu { get { return mainMenu; } }
        public StatusStrip StatusBar { get { return statusBar; } }
        public ToolStrip ToolBar { get { return toolBar; } }
        public void SetStatusText(string text) { statusLabel.Text = text; }
    }
}
