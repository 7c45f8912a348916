/*
 * Draws a progress bar whose filled width is proportional to Value within Minimum..Maximum.
 * OnPaint layers a background, the bar, a glossy highlight, optional percent text, a moving flare
 * and a rounded border. OnResize computes the inner bounds and border path that painting uses, and
 * DrawBar stores the filled rectangle that the flare code reads. A WinForms timer starts a
 * background thread that slides a translucent strip across the filled part, handing each step to
 * the UI thread with BeginInvoke. m_effectStarted is shared by both threads and keeps one flare
 * running at a time.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms.Design;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;
using System.Threading;

namespace Norritor.Team.Controls
{
    [Serializable]
    [DefaultEvent("ValueChanged"), DefaultProperty("Value")]
    [ToolboxBitmap(typeof(IAppHelper),"Norritor.Team.Core.Resources.progress.bmp")]
    public class ProgressBar:Control
    {
        private int _Minimum;
        private int _Maximum=100;
        private int _Value;
        private bool _ShowProgress;
        private bool _ShowFlare=true;
        private Color _BarColor=Color.Green;
        private Color _BarColorLight=Color.Lime;
        private LinearGradientMode _FlareMode;
        private byte _FlareSpeed=10;
        private Color _FlareColor = Color.White;
        private byte _FlareOpacity=120;

        private EventHandler valueChanged;
        private StringFormat m_stringFormat;
        /// <summary>
        /// Inner area inside the border, set by OnResize; the background, bar and highlight are
        /// sized from it.
        /// </summary>
        private Rectangle m_Bound;
        /// <summary>
        /// Filled part of the bar as of the last paint, or Rectangle.Empty when nothing was filled;
        /// DoShowFlare uses it to place and end the flare.
        /// </summary>
        private Rectangle m_valueRectangle;
        /// <summary>
        /// Current flare strip; its X grows by 5 on the UI thread for each step of DoShowFlare.
        /// </summary>
        private Rectangle m_gradientRectangle;
        private GraphicsPath m_borderPath;
        private System.Windows.Forms.Timer m_flareTimer;
        /// <summary>
        /// True while a flare pass runs; DrawFlare paints only then, and DoShowFlare will not start
        /// a second pass.
        /// </summary>
        private bool m_effectStarted;

        public event EventHandler ValueChanged
        {
            add { valueChanged = (EventHandler)System.Delegate.Combine(valueChanged, value); }
            remove { valueChanged = (EventHandler)System.Delegate.Remove(valueChanged, value); }
        }
        public ProgressBar()
            : base()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
            SetStyle(ControlStyles.ResizeRedraw, true);
            UpdateStyles();

            m_stringFormat = new StringFormat();
            m_stringFormat.Alignment = StringAlignment.Center;
            m_stringFormat.LineAlignment = StringAlignment.Center;

            m_flareTimer = new System.Windows.Forms.Timer();
            // Next excludes its upper bound, so the interval is 2000 to 2999 ms, seeded from
            // TickCount.
            m_flareTimer.Interval = (new Random(Environment.TickCount)).Next(2000, 3000);
            m_flareTimer.Tick += new EventHandler(StartFlare);
            // _ShowFlare is still its default true here, so the timer starts enabled.
            m_flareTimer.Enabled = this.ShowFlare;

            // Computes m_Bound and m_borderPath before the first paint, since OnPaint uses both.
            OnResize(null);
        }
        private void StartFlare(object sender, EventArgs e)
        {
            // Tick runs on the UI thread, so the stepping loop and its sleeps run on a background
            // thread instead; IsBackground lets the process exit without waiting for it.
            Thread t = new Thread(new ThreadStart(DoShowFlare));
            t.IsBackground = true;
            t.Start();
        }
        private void DoShowFlare()
        {
            // Skips if a flare is already running, if the last paint filled nothing, or if there
            // is no window to invoke on.
            if (!m_effectStarted && m_valueRectangle != Rectangle.Empty && IsHandleCreated)
            {
                m_effectStarted = true;
                m_gradientRectangle = m_valueRectangle;
                // The 75-pixel strip starts just left of the bar; for a bar at X 2 with width 48
                // it starts at X -73, and the loop ends once X reaches 50.
                int flareWidth = 75;
                m_gradientRectangle.Width = flareWidth;
                m_gradientRectangle.X -= flareWidth;
                do
                {
                    // The control and the flare it paints are touched on the UI thread only, and
                    // only while the control has its window.
                    BeginInvoke(new MethodInvoker(delegate { Invalidate(); m_gradientRectangle.X += 5; }));
                    // FlareSpeed is the pause in milliseconds between 5-pixel steps, so the
                    // default 10 moves the strip at most about 500 pixels per second.
                    Thread.Sleep(FlareSpeed);
                }
                while (IsHandleCreated && m_gradientRectangle.X < m_valueRectangle.X + m_valueRectangle.Width);
                // Clearing the flag and repainting wipes the last flare frame from the bar.
                m_effectStarted = false;
                if (IsHandleCreated)
                    BeginInvoke(new MethodInvoker(Invalidate));
            }
        }
        protected override Size DefaultSize
        {
            get { return new Size(100, 18); }
        }

        #region PROPERTIES


        [Category("Behavior")]
        [DefaultValue(100)]
        [RefreshProperties(RefreshProperties.All)]
        public int Maximum
        {
            // Maximum must stay above Minimum, so to move 0..100 to 200..300, set Maximum to 300
            // before Minimum to 200; the other order throws. Clamping writes _Value directly and
            // raises no ValueChanged.
            set
            {
                if (value <= this.Minimum)
                    throw new ArgumentOutOfRangeException();

                _Maximum = value;
                if (Value > _Maximum)
                    _Value = _Maximum;
                Invalidate();
            }
            get { return _Maximum; }
        }
       
        [Category("Behavior")]
        [DefaultValue(0)]
        [RefreshProperties(RefreshProperties.All)]
        public int Minimum
        {
            // Same rule as Maximum; raising Minimum above Value pulls Value up to it without
            // raising ValueChanged.
            set
            {
                if (value >= this.Maximum)
                    throw new ArgumentOutOfRangeException();
                _Minimum = value;
                if (Value < _Minimum)
                    _Value = _Minimum;
                Invalidate();
            }
            get { return _Minimum; }
        }
        [Category("Behavior")]
        [DefaultValue(0)]
        [RefreshProperties(RefreshProperties.All)]
        public int Value
        {
            // Values outside Minimum..Maximum throw rather than being clamped; an equal value
            // neither repaints nor raises ValueChanged.
            set
            {
                if (value < this.Minimum || value > this.Maximum)
                    throw new ArgumentOutOfRangeException();
                if (_Value != value)
                {
                    _Value = value;
                    Invalidate();
                    OnValueChanged();
                }
            }
            get { return _Value; }
        }
        [Category("Appearance")]
        [DefaultValue(false)]
        [Description("Отображать процент выолнения")]
        public bool ShowProgress
        {
            set
            {
                if (_ShowProgress != value)
                {
                    _ShowProgress = value;
                    Invalidate();
                }
            }
            get { return _ShowProgress; }
        }
        [Category("Appearance")]
        [DefaultValue(true)]
        [Description("Отображать блик")]
        public bool ShowFlare
        {
            // Turning this off stops new flares; a pass already running still finishes.
            set
            {
                if (_ShowFlare != value)
                {
                    _ShowFlare = value;
                    m_flareTimer.Enabled = value;
                }
            }
            get { return _ShowFlare; }
        }
        [Category("Appearance")]
        [DefaultValue(typeof(Color),"Green")]
        public Color BarColor
        {  
            set
            {  
                if (_BarColor != value)
                {
                    _BarColor = value;
                    Invalidate();
                }
            }
            get { return _BarColor; }
        }
        [Category("Appearance")]
        [DefaultValue(typeof(Color), "Lime")]
        public Color BarColorLight
        {
            set
            {
                if (_BarColorLight != value)
                {
                    _BarColorLight = value;
                    Invalidate();
                }
            }
            get { return _BarColorLight; }
        }

        /// <summary>
        /// This and the three flare settings below take effect on the next flare frame; their
        /// setters do not repaint.
        /// </summary>
        [Category("Appearance")]
        [DefaultValue(typeof(LinearGradientMode), "Horizontal")]
        [Description("Направление заливки блика")]
        public LinearGradientMode FlareMode
        {
            set { _FlareMode = value; }
            get { return _FlareMode; }
        }
        [Category("Appearance")]
        [DefaultValue(typeof(byte), "10")]
        [Description("Скорость движения блика")]
        public byte FlareSpeed
        {
            set{_FlareSpeed=value;}
            get{return _FlareSpeed;}
        }
        [Category("Appearance")]
        [DefaultValue(typeof(Color), "White")]
        [Description("Цвет блика")]
        public Color FlareColor
        {
            set { _FlareColor = value; }
            get { return _FlareColor; }
        }
        /// <summary>
        /// Alpha, 0 to 255, of FlareColor at the brightest point of the flare.
        /// </summary>
        [Category("Appearance")]
        [DefaultValue(typeof(byte), "120")]
        [Description("Прозрачность блика")]
        public byte FlareOpacity
        {
            set{_FlareOpacity = value;}
            get{return _FlareOpacity;}
        }

        #endregion

        protected override void OnResize(EventArgs e)
        {
            // Enforces a 50x12 minimum; the default 100x18 gives m_Bound at (3,3) sized 96x14.
            if (this.Width < 50)
                this.Width = 50;
            if (this.Height < 12)
                this.Height = 12;
            m_Bound = new Rectangle(3, 3, this.Width - 4, this.Height - 4);
            Rectangle borderBounds = this.ClientRectangle;
            // Shrinking by one keeps the right and bottom edges of the border path inside the
            // client area.
            borderBounds.Width -= 1;
            borderBounds.Height -= 1;
            if (m_borderPath != null)
                m_borderPath.Dispose();
            m_borderPath = CreateRoundedRectanglePath(borderBounds, 2);
            base.OnResize(e);
        }
        protected override void Dispose(bool disposing)
        {
            if (m_borderPath != null)
                m_borderPath.Dispose();
            m_stringFormat.Dispose();
            m_flareTimer.Dispose();
            base.Dispose(disposing);
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            // Each step paints over the one before it. DrawBar must run before DrawFlare because
            // it refreshes m_valueRectangle, and the border goes last so it stays on top.
            this.DrawBackground(e.Graphics);
            this.DrawBar(e.Graphics);
            this.DrawGradient(e.Graphics);
            this.DrawValue(e.Graphics);
            this.DrawFlare(e.Graphics);
            this.DrawBorder(e.Graphics);
            base.OnPaint(e);
        }
        private void DrawFlare(Graphics graphics)
        {
            if (m_effectStarted)
            {
                // Fades from transparent to FlareColor at FlareOpacity alpha, bell-shaped around
                // the middle of the strip.
                using (LinearGradientBrush gb = new LinearGradientBrush(m_gradientRectangle, Color.Transparent, Color.FromArgb(FlareOpacity, FlareColor), FlareMode))
                {
                    gb.SetSigmaBellShape(0.5f, 0.75f);
                    Rectangle rect = m_gradientRectangle;
                    // Limiting the fill to the filled part keeps the flare off the empty track.
                    rect.Intersect(m_valueRectangle);
                    graphics.FillRectangle(gb, rect);
                }
            }
        }
        private void DrawValue(Graphics graphics)
        {
            if (this.ShowProgress)
            {
                using (SolidBrush brush = new SolidBrush(this.ForeColor))
                {
                    // Example: Minimum 0, Maximum 200 and Value 50 give 0.25 and the text 25%; the
                    // cast truncates, so 99.9 percent shows as 99%.
                    double scale = (double)(this.Value - this.Minimum) / (this.Maximum - this.Minimum);
                    graphics.DrawString(((int)(scale * 100)).ToString() + "%", Font, brush, ClientRectangle, m_stringFormat);
                }
            }
        }
        private void DrawBar(Graphics graphics)
        {
            // With an m_Bound width of 96 and Value 50 of 0..100, the bar is 48 pixels wide; a
            // width truncated to zero draws nothing and empties m_valueRectangle, which also stops
            // new flares.
            double scale = (double)(this.Value - this.Minimum) / (this.Maximum - this.Minimum);
            int valueWidth = (int)(m_Bound.Width * scale);

            if (valueWidth != 0)
            {
                m_valueRectangle = new Rectangle(2, 2, valueWidth, m_Bound.Height);
                using (LinearGradientBrush brush = new LinearGradientBrush(m_valueRectangle, BarColor, BarColorLight,LinearGradientMode.Horizontal))
                {
                    // Puts BarColorLight in the middle of the bar, fading to BarColor at both
                    // ends.
                    brush.SetSigmaBellShape(0.5f);
                    graphics.FillRectangle(brush, m_valueRectangle);
                }
            }
            else
            {
                m_valueRectangle = Rectangle.Empty;
            }
        }
        private void DrawGradient(Graphics graphics)
        {
            // Translucent white over the top half of the inner area gives a glossy look across
            // both the bar and the track.
            Rectangle topHalf = new Rectangle(2, 1, m_Bound.Width, m_Bound.Height / 2);
            using (LinearGradientBrush topHalfBrush = new LinearGradientBrush(topHalf, Color.FromArgb(200, Color.White), Color.FromArgb(50, Color.White), LinearGradientMode.Vertical))
            {
                graphics.FillRectangle(topHalfBrush, topHalf); 
            }
        }
        private void DrawBackground(Graphics graphics)
        {
            using (LinearGradientBrush backgroundBrush = new LinearGradientBrush(m_Bound, Color.Gainsboro, Color.Silver, LinearGradientMode.Vertical))
            {
                // Silver at mid-height, fading to Gainsboro at the top and bottom.
                backgroundBrush.SetBlendTriangularShape(0.5f);
                graphics.FillRectangle(backgroundBrush, m_Bound);
            }
        }
        private void DrawBorder(Graphics graphics)
        {
            graphics.DrawPath(Pens.Gray, m_borderPath);
        }
        protected virtual void OnValueChanged()
        {
            if (valueChanged != null)
                valueChanged(this, EventArgs.Empty);
        }
        /// <summary>
        /// Builds a closed path clockwise from the top-left corner, each corner an arc of diameter
        /// 2*radius, joined by edge lines; the caller owns the path and must dispose it.
        /// </summary>
        static GraphicsPath CreateRoundedRectanglePath(Rectangle rect, int radius)
        {
            GraphicsPath path = new GraphicsPath();
            path.AddArc(rect.X, rect.Y, radius * 2, radius * 2, 180, 90);
            path.AddLine(rect.X + radius, rect.Y, rect.Right - radius * 2, rect.Y);
            path.AddArc(rect.X + rect.Width - radius * 2, rect.Y, radius * 2, radius * 2, 270, 90);

            path.AddLine(rect.Right, rect.Y + radius * 2, rect.Right, rect.Y + rect.Height - radius * 2);
            path.AddArc(rect.X + rect.Width - radius * 2, rect.Y + rect.Height - radius * 2, radius * 2, radius * 2, 0, 90);

            path.AddLine(rect.Right - radius * 2, rect.Bottom, rect.X + radius * 2, rect.Bottom);
            path.AddArc(rect.X, rect.Bottom - radius * 2, radius * 2, radius * 2, 90, 90);

            path.AddLine(rect.X, rect.Bottom - radius * 2, rect.X, rect.Y + radius * 2);
            path.CloseFigure();
            
            return path;
        }
    }
}
