/*
 * Hooks the host's settings menu item and, when it is clicked, moves a hidden system settings
 * panel into a new tab of the open settings form. Activate walks the main menu to find the
 * settings item and subscribes the click handler, so it must run before any click can reach that
 * handler. The handler finds the settings window among the MDI children by type name, locates the
 * panel and the tab control by control name, and adds a tab named "Systemm" holding the panel
 * unless that tab already exists.
 */
using Norritor.Team.Core;
using Norritor.Team.Core.Attributes;
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Net.Mail;

namespace Norritor.Nemiro.SystemSettings
{
    [PluginType(PluginType.Tools)]
    public class Plugin : NorritorTeamPlugin
    {
        /// <summary>
        /// The hooked menu item, set by Activate; it stays null, and no handler is attached, when
        /// no matching item is found.
        /// </summary>
        private ToolStripMenuItem MenuSettings;

        public override string Name
        {
            get { return "Системные настройки KW"; }
        }
        public override string Author
        {
            get { return "Петров Иван"; }
        }
        public override MailAddress AuthorMail
        {
            get { return new MailAddress("author@author.example", "Ivan Petrov"); }
        }
        public override DateTime DateCreated
        {
            get { return new DateTime(2008, 3, 22); }
        }
        public override Version Version
        {
            get { return new Version(1, 0, 0, 0); }
        }
        public override string Copyright
        {
            get { return "Copyright © Ivan Petrov, 2008"; }
        }
        public override string AuthorICQ
        {
            get { return "000000000"; }
        }
        public override bool CanUpdate
        {
            get { return false; }
        }
        public override string Description
        {
            get { return "Модуль активирует системные настройки Norritor World.\r\nСистемные настроки находятся в окне «Параметры программы» в скрытой вкладке «Система».\r\nДанный модуль делает эту вкладку видимой и позволяет более гибко настравивать программу.\r\n\r\nВнимание: Автор модуля не несет никакой ответственности за последствия использования данного модуля. Помните, вы используете данный модуль на свой страх и риск."; }
        }
        public override string AuthorUrl
        {
            get { return "http://author.example"; }
        }
        public override MailAddress ReportMail
        {
            get { return new MailAddress("author@author.example"); }
        }
        public Plugin(IAppHelper appHelper)
            : base(appHelper)
        {
        }
        public override void Activate()
        {
            // Only the first top-level item whose tag reads "Manager" is searched; the break at
            // the end of the match stops the loop whether or not a settings item was found inside
            // it.
            for (int i = 0; i <= MainMenu.Items.Count - 1; i++)
            {
                // The tag is compared through ToString, so any tag object whose text is "Manager"
                // matches.
                if (MainMenu.Items[i].Tag != null && MainMenu.Items[i].Tag.ToString() == "Manager")
                {
                    for (int p = 0; p <= (MainMenu.Items[i] as ToolStripMenuItem).DropDownItems.Count - 1; p++)
                    {
                        // Null or empty names are skipped, and the comparison lowercases the name,
                        // so "mnuSettings" or "MNUSETTINGS" both match.
                        if (!String.IsNullOrEmpty((MainMenu.Items[i] as ToolStripMenuItem).DropDownItems[p].Name) && (MainMenu.Items[i] as ToolStripMenuItem).DropDownItems[p].Name.ToLower() == "mnusettings")
                        {
                            MenuSettings = (ToolStripMenuItem)((MainMenu.Items[i] as ToolStripMenuItem).DropDownItems[p]);
                            MenuSettings.Click += new EventHandler(this.mnuSettings_Click);
                            break;
                        }
                    }
                    break;
                }
            }
        }
        public override Bitmap Image(ImageSize size)
        {
            // The requested size is ignored; every size gets the same resource bitmap.
            return Norritor.Nemiro.SystemSettings.Properties.Resources.logo;
        }
        public override void InitProperty(IPropHelper propHelper)
        {
        }
        public override void StartPlugin(object sender, EventArgs e)
        {
        }
        #region Events
        private void mnuSettings_Click(object sender, EventArgs e)
        {
            // Without an MDI host there are no child forms to search, so the click does nothing.
            if (this.MdiForm == null) return;
            try
            {
                foreach (Form frm in this.MdiForm.MdiChildren)
                {
                    // Matching is by the short type name only, and the break after this block
                    // means only the first such form is handled.
                    if (frm.GetType().Name == "frmSettings")
                    {
                        // This search is recursive, so the panel may sit at any depth inside the
                        // form; the check below requires its exact type to be Panel.
                        Control[] pnl = frm.Controls.Find("pnlSystem", true);
                        if (!(pnl == null || pnl.Length <= 0) && pnl[0].GetType() == typeof(Panel))
                        {
                            // Unlike the panel search, this one looks only at the form's direct
                            // children.
                            Control[] tab = frm.Controls.Find("tabControl1", false);
                            if (!(tab == null || tab.Length <= 0) && tab[0].GetType() == typeof(TabControl))
                            {
                                bool findTab = false;
                                foreach (TabPage page in (tab[0] as TabControl).TabPages)
                                {
                                    if (page.Name == "Systemm")
                                    {
                                        findTab = true;
                                        break;
                                    }
                                }
                                // An existing "Systemm" tab means the panel was already moved, so
                                // repeated clicks add no second tab.
                                if (findTab) break;
                                TabPage tabPage = new TabPage("Система");
                                tabPage.Name = "Systemm";
                                tabPage.UseVisualStyleBackColor = true;
                                (pnl[0] as Panel).Dock = DockStyle.Fill;
                                pnl[0].Visible = true;
                                tabPage.Controls.Add(pnl[0]);
                                (tab[0] as TabControl).TabPages.Add(tabPage);
                                break;
                            }
                        }
                        break;
                    }
                }
            }
            catch (Exception E)
            {
                // Any exception raised during the search is reported to the user with its message
                // instead of reaching the host's menu click dispatch.
                MessageBox.Show(
                    "Критическая ошибка в модуле Norritor.Nemiro.SystemSettings. Пожалуйста, сообщите об этом автору модуля: mailto:author@author.example, или оставьте сообщение об ошибке на форуме http://forum.example/forum\r\n\r\nСообщение системы:\r\n" + E.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error
                );
            }
        }
        #endregion
    }
}
