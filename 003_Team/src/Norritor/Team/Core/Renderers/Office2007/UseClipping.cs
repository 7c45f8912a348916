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
            Region newre = _old.Clone();
            newre.Intersect(path);
            _g.Clip = newre;
            newre.Dispose();
        }
        public UseClipping(Graphics g, Region region)
        {
            this._g = g;
            _old = g.Clip;
            Region newre = _old.Clone();
            newre.Intersect(region);
            _g.Clip = newre;
            newre.Dispose();
        }

        public void Dispose()
        {
            _g.Clip = _old;
            _old.Dispose();
        }

       
    }
}
