/*
 * Part of the host STAND-IN (see Program.cs): the host's settings window «Параметры программы».
 * A general tab, the hidden system panel pnlSystem (shown by the Nemiro plugin) and the settings
 * tabs that every plugin adds through InitProperty.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Norritor.Team.Core;

namespace NorritorHost
{
    class frmSettings : Form, IPropHelper
    {
        private TabControl tabControl1 = new TabControl();
        private Panel pnlSystem = new Panel();

        public frmSettings(IEnumerable<NorritorTeamPlugin> plugins)
        {
            Text = "Параметры программы";
            ClientSize = new System.Drawing.Size(440, 320);
            tabControl1.Name = "tabControl1";
            tabControl1.Dock = DockStyle.Fill;
            TabPage general = new TabPage("Общие");
            general.Controls.Add(new CheckBox { Text = "Запускать свернутым", AutoSize = true, Left = 12, Top = 12 });
            tabControl1.TabPages.Add(general);
            pnlSystem.Name = "pnlSystem";
            pnlSystem.Visible = false;
            pnlSystem.Controls.Add(new CheckBox { Text = "Журнал отладки", AutoSize = true, Left = 12, Top = 12 });
            pnlSystem.Controls.Add(new CheckBox { Text = "Проверять обновления", AutoSize = true, Left = 12, Top = 36 });
            Controls.Add(tabControl1);
            Controls.Add(pnlSystem);
            foreach (NorritorTeamPlugin plugin in plugins)
                plugin.InitProperty(this);
        }

        public Form PropertyForm { get { return this; } }
        public TabControl PropertyTabControl { get { return tabControl1; } }
    }
}
