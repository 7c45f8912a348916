/*
 * Turns on anti-aliased smoothing for a Graphics inside a using block and puts the previous
 * SmoothingMode back on Dispose; the Graphics itself is not disposed.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Norritor.Team.Core.Renderers.Office2007
{
    internal class UseAntiAlias : IDisposable
    {
        private Graphics _g;
        private SmoothingMode _old;
       
        public UseAntiAlias(Graphics g)
        {
            this._g = g;
            _old = _g.SmoothingMode;
            _g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
        }

        public void Dispose()
        {
            _g.SmoothingMode = _old;
        }
    }
}
