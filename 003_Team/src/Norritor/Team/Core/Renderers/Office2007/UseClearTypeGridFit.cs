/*
 * Sets a Graphics to ClearType grid-fitted text rendering inside a using block and restores the
 * previous TextRenderingHint on Dispose; the Graphics itself is not disposed here.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;

namespace Norritor.Team.Core.Renderers.Office2007
{
    internal class UseClearTypeGridFit : IDisposable
    {
        private Graphics _g;
        private TextRenderingHint _old;
       
        public UseClearTypeGridFit(Graphics g)
        {
            this._g = g;
            _old = _g.TextRenderingHint;
            _g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit;
        }

        public void Dispose()
        {
            _g.TextRenderingHint = _old;
        }
    }
}
