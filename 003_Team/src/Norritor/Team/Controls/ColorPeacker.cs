/*
 * A small swatch control that paints its Value color inside a ForeColor frame. A click opens a
 * ColorDialog set up with the current color and the three dialog options, and an OK result is
 * written back through Value. The Value setter is the single point of change. On a real change it
 * repaints, then raises ColorChanged, ValueChanged and PropertyChanged("Value") in that order, so
 * every listener sees the new color. Setting an equal color raises nothing.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Norritor.Team.Controls
{
    [Serializable]
    [DefaultEvent("ColorChanged"), DefaultProperty("Value")]
    [Description("Контрол для выбора цвета по клику мыши.")]
    [ToolboxBitmap(typeof(IAppHelper), "Norritor.Team.Core.Resources.window_colors.bmp")]
    public class ColorPeacker : System.Windows.Forms.Control, INotifyPropertyChanged
    {
        /// <summary>
        /// Inset in pixels of the filled swatch from the outer frame; at the default 40x20 size the
        /// swatch is the rectangle at (3,3) sized 33x13.
        /// </summary>
        int offset = 3;

        private EventHandler colorChanged;
        private Color _Value;
        private bool _FullOpen = true;
        private bool _SolidColorOnly;
        private bool _AllowFullOpen = true;

        public event EventHandler ColorChanged
        {
            add { colorChanged = (EventHandler)Delegate.Combine(colorChanged, value); }
            remove { colorChanged = (EventHandler)Delegate.Remove(colorChanged, value); }
        }

        /// <summary>
        /// Raised with ColorChanged: a simple Binding on Value follows an event of this name.
        /// </summary>
        public event EventHandler ValueChanged;

        /// <summary>
        /// ResizeRedraw makes the swatch repaint to fit a new size and StandardClick lets
        /// OnMouseClick fire. The two colors set here match the DefaultValue attributes on the
        /// BackColor and ForeColor overrides, so the designer treats them as defaults.
        /// </summary>
        public ColorPeacker()
        {
            this.SetStyle(System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, true);
            this.SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw, true);
            this.SetStyle(System.Windows.Forms.ControlStyles.StandardClick,true);
            this.SetStyle(System.Windows.Forms.ControlStyles.EnableNotifyMessage, true);
            this.UpdateStyles();
            this.BackColor = Color.White;
            this.ForeColor = Color.LightSteelBlue;
        }
        protected override Size DefaultSize
        {
            get { return new Size(40,20); }
        }

        [DefaultValue(typeof(Color), "White")]
        public override Color BackColor
        {
            get { return base.BackColor; }
            set { base.BackColor = value; }
        }
        [DefaultValue(typeof(Color), "LightSteelBlue")]
        public override Color ForeColor
        {
            get { return base.ForeColor; }
            set { base.ForeColor = value; }
        }
        [DefaultValue(typeof(Color), "Empty")]
        [SettingsBindable(true)]
        [Bindable(true)]
        [Category("Appearance")]
        [Description("Gets or sets user-defined color associated with the control.")]
        [RefreshProperties(RefreshProperties.All)]
        public Color Value
        {
            get { return _Value; }
            set 
            {
                // Color equality also compares names, so Color.Red and Color.FromArgb(255, 0, 0)
                // count as different and raise the events.
                if (_Value != value)
                {
                    _Value = value;
                    Invalidate();
                    OnColorChanged(EventArgs.Empty);
                    if (ValueChanged != null)
                        ValueChanged(this, EventArgs.Empty);
                    OnPropertyChanged(new PropertyChangedEventArgs("Value"));
                }
            }
        }
        /// <summary>
        /// This and the next two options are only copied into the ColorDialog on each click;
        /// changing them neither repaints nor raises events.
        /// </summary>
        [Description("Gets or sets a value indicating whether the dialog box will restrict users to selecting solid colors only.")]
        [DefaultValue(false)]
        public virtual bool SolidColorOnly
        {
            get { return _SolidColorOnly; }
            set { _SolidColorOnly = value; }
        }
        [Description("Gets or sets a value indicating whether the controls used to create custom colors are visible when the dialog box is opened")]
        [DefaultValue(true)]
        public virtual bool FullOpen
        {
            get { return _FullOpen; }
            set { _FullOpen = value; }
        }
       
        [Description("Gets or sets a value indicating whether the user can use the dialog box to define custom colors.")]
        [DefaultValue(true)]
        public virtual bool AllowFullOpen
        {
            get { return _AllowFullOpen; }
            set { _AllowFullOpen = value; }
        }
       
        protected override void OnPaint(PaintEventArgs e)
        {            
            base.OnPaint(e);
            // One pixel is taken off the width and height because DrawRectangle draws its right
            // and bottom edges at X+Width and Y+Height, which would otherwise fall outside the
            // client area.
            Rectangle bounds = new Rectangle(0, 0,this.Width-1,this.Height-1);
            Rectangle valueBounds = new Rectangle(offset, offset, this.Width - offset * 2 - 1, this.Height - offset * 2 - 1);
            using (Pen pen = new Pen(this.ForeColor))
            using (SolidBrush brush = new SolidBrush(this.Value))
            {
                e.Graphics.DrawRectangle(pen, bounds);

                // The fill comes before the outline so the frame stays visible over the swatch
                // edge; Color.Empty, the default Value, has zero alpha and lets BackColor show
                // through.
                e.Graphics.FillRectangle(brush, valueBounds);
                e.Graphics.DrawRectangle(pen, valueBounds);
            }
        }
        protected override void OnMouseClick(System.Windows.Forms.MouseEventArgs e)
        {
            base.OnMouseClick(e);
            // The dialog is modal and disposed by the using block; only OK writes back, through
            // Value, so Cancel or picking the same color raises no events.
            using (ColorDialog colorDialog = new ColorDialog())
            {
                colorDialog.Color = this.Value;
                colorDialog.AllowFullOpen = this.AllowFullOpen;
                colorDialog.FullOpen = this.FullOpen;
                colorDialog.SolidColorOnly = this.SolidColorOnly;
                if (colorDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    this.Value = colorDialog.Color;
                }
            }
        }
        /// <summary>
        /// Runs before ValueChanged and PropertyChanged; an override that skips the base call stops
        /// ColorChanged from being raised.
        /// </summary>
        protected virtual void OnColorChanged(EventArgs e)
        {
            if (colorChanged != null)
                colorChanged(this, e);
        }

        #region INotifyPropertyChanged Members

        private PropertyChangedEventHandler propertyChanged;
        public event PropertyChangedEventHandler PropertyChanged
        {
            add { propertyChanged = (PropertyChangedEventHandler)System.Delegate.Combine(propertyChanged, value); }
            remove { propertyChanged = (PropertyChangedEventHandler)System.Delegate.Remove(propertyChanged, value); }
        }
        /// <summary>
        /// Raised only by the Value setter, always with the property name "Value".
        /// </summary>
        protected virtual void OnPropertyChanged(PropertyChangedEventArgs ea)
        {
            if (propertyChanged != null)
                propertyChanged(this, ea);
        }
        #endregion
    }
    
}
