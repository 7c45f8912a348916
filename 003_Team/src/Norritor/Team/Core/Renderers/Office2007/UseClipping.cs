/*
 * Narrows a Graphics clip to the overlap of its current clip with a path or region for the span of
 * a using block. Dispose puts the saved clip back and then disposes it. Nested uses must be
 * disposed in reverse order so that each one restores the clip it found.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Norritor.Team.Core.Renderers.Office2007
{
    internal class UseClipping : IDisposable
    {
        private Graphics _g;
        private Region _old;

        public UseClipping(Graphics g,GraphicsPath path)
        {
            this._g = g;
            _old = g.Clip;
            Region newRegion = _old.Clone();
            newRegion.Intersect(path);
            _g.Clip = newRegion;
            newRegion.Dispose();
        }
        public UseClipping(Graphics g, Region region)
        {
            this._g = g;
            _old = g.Clip;
            Region newRegion = _old.Clone();
            newRegion.Intersect(region);
            _g.Clip = newRegion;
            newRegion.Dispose();
        }

        public void Dispose()
        {
            _g.Clip = _old;
            _old.Dispose();
        }

       
    }
}
