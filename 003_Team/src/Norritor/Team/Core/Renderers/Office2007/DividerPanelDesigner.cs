/*
 * Designer for DividerPanel that hides BorderStyle from the property browser, because the panel
 * paints its own 3D border and keeps BorderStyle at None.
 */
using System.Collections.Generic;
using System.Drawing.Design;
using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Norritor.Team.Core.Renderers.Office2007
{
    class DividerPanelDesigner:ScrollableControlDesigner
    {
        public DividerPanelDesigner()
        {
        }
        #region Designer Control Properties
        /// <summary>
        /// Maintain only properties we need in the designer property browser.
        /// </summary>
        /// <param name="properties"></param>
        protected override void PreFilterProperties(System.Collections.IDictionary properties)
        {
            base.PreFilterProperties(properties);
            // Removing the entry only hides it at design time; the property itself still exists on
            // the panel.
            properties.Remove("BorderStyle");
        }
        #endregion
    }
}
