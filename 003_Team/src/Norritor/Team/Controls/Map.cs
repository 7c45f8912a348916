/*
 * Draws a fixed grid of cells and turns mouse clicks into cell events. CellsCount and CellSize
 * drive everything: SetCells rebuilds the Cell list with each cell's pixel bounds, and CreateBrush
 * builds a tiled texture that paints the grid lines. OnResize forces the control to the size of
 * the grid plus a margin. A click is mapped to a cell by HitTest and raised as CellClick, which
 * also focuses the control. The control registers itself as an application-wide message filter, so
 * key messages reach OnKeyDown while it has focus.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;

namespace Norritor.Team.Controls
{
    /// <summary>
    /// Представляет метод, который обрабатывает событие <see cref="Map.CellClick">CellClick</see>.
    /// </summary>
    /// <param name="sender">
    /// Источник события.
    /// </param>
    /// <param name="e">
    /// Объект <see cref="CellEventArgs"/>, содержащий данные события.
    /// </param>
    public delegate void CellEventHandler(object sender, CellEventArgs e);
    /// <summary>
    /// Контрол для клеточных игр
    /// </summary>
    [ToolboxBitmap(typeof(IAppHelper), "Norritor.Team.Core.Resources.table.bmp")]
    [Description("Контрол для клеточных игр")]
    [DefaultEvent("CellClick")]
    public class Map : System.Windows.Forms.Control,IMessageFilter
    {
        /// <summary>
        /// Margin in pixels between the control edge and the grid on every side; sizing, painting
        /// and cell bounds all use it.
        /// </summary>
        protected const Int32 Offset = 5;

        private CellEventHandler cellClick;
        /// <summary>
        /// Texture brush holding one cell's top and left grid lines; it is replaced whenever
        /// CellSize or GridColor changes.
        /// </summary>
        private System.Drawing.Brush brush;
        /// <summary>
        /// Происходит при нажатии кнопки мыши, если указатель мыши находится над ячейкой, и контрол доступен для взаимодействия.
        /// </summary>
        public event CellEventHandler CellClick
        {
            add { lock (this) { cellClick += value; } }
            remove { lock (this) { cellClick -= value; } }
        }

        private System.Drawing.Color _BorderColor = Color.LightSteelBlue;
        /// <summary>
        /// Возвращает или задает цвет рамки контрола.
        /// </summary>
        [DefaultValue(typeof(System.Drawing.Color), "LightSteelBlue")]
        public virtual System.Drawing.Color BorderColor
        {
            get { return _BorderColor; }
            // Only repaints, because the border is drawn from this colour on every paint.
            set { _BorderColor = value; this.Invalidate(); }
        }

        private System.Drawing.Color _GridColor = Color.Gainsboro;
        /// <summary>
        /// Получает или задает цвет линий сетки.
        /// </summary>
        [SettingsBindable(true)]
        [DefaultValue(typeof(System.Drawing.Color),"Gainsboro")]
        public virtual System.Drawing.Color GridColor
        {
            get { return _GridColor; }
            // Rebuilds the texture brush, since the grid colour is baked into the brush's bitmap.
            set { _GridColor = value; CreateBrush(); }
        }

        private System.Drawing.Size _CellSize = new Size(15,15);
        /// <summary>
        /// Получает или задает размер ячейки.
        /// </summary>
        [TypeConverterAttribute(typeof(SizeConverter))]
        [Description("Размер ячейки в пикселах")]
        public Size CellSize
        {
            get { return _CellSize; }
            // Order matters: SetCells recomputes every cell's bounds for the new size, then
            // CreateBrush rebuilds the tile and resizes the control to the new grid.
            set { _CellSize = value; SetCells(); CreateBrush(); }
        }

        /// <summary>
        /// Возвращает значение, указывающее, следует ли сохранять значение свойства <see cref="CellSize"/> во время выполнения. 
        /// </summary>
        /// <returns>
        /// Значение true, если свойство CellSize будет сохранено; в противном случае — значение false.
        /// </returns>
        [Browsable(false)]
        protected virtual bool ShouldSerializeCellSize()
        {
            // Serialized only when the size differs from 15 by 15, the field's initial size.
            return CellSize.Width != 15 || CellSize.Height != 15;
        }
        /// <summary>
        /// Сбрасывает значение свойства <see cref="CellSize"/> до значения по умолчанию.
        /// </summary>
        private void ResetCellSize()
        {
            CellSize = new Size(15, 15);
        }
        private System.Drawing.Size _CellsCount = new Size(10, 10);
        /// <summary>
        /// Получает или задает количество ячеек по ширине и по высоте.
        /// </summary>
        [TypeConverterAttribute(typeof(SizeConverter))]
        [Description("Количество ячеек по ширине и высоте")]
        public Size CellsCount
        {
            get
            {
                return _CellsCount;
            }
            set
            {
                _CellsCount = value;
                SetCells();
                // No brush rebuild is needed, because the tile depends only on CellSize; the
                // control is just resized to the new number of cells and repainted.
                OnResize(EventArgs.Empty);
                this.Invalidate();
            }
        }

        /// <summary>
        /// Возвращает значение, указывающее, следует ли сохранять свойство <see cref="CellsCount"/> во время выполнения. 
        /// </summary>
        /// <returns>
        /// Значение true, если свойство <see cref="CellsCount"/> будет сохранено, в противном случае — значение false.
        /// </returns>
        [Browsable(false)]
        protected virtual bool ShouldSerializeCellsCount()
        {
            return this.CellsCount.Width != 10 || this.CellsCount.Height != 10;
        }
        /// <summary>
        /// Сбрасывает значение свойства <see cref="CellsCount"/> до значения по умолчанию. 
        /// </summary>
        private void ResetCellsCount()
        {
            this.CellsCount = new Size(10, 10);
        }
        /// <summary>
        /// Содержит коллекцию объектов <see cref="Cell"/>, которые находятся на данном контроле.
        /// </summary>
        [Browsable(false)]
        public CellCollection Cells
        {
            get { return _Cells; }
        }
        private CellCollection _Cells;

        /// <summary>
        /// Позволяет создать новый элемент управления.
        /// </summary>
        public Map()
        {
            // Registered for the whole application; Dispose and the finalizer remove this filter.
            System.Windows.Forms.Application.AddMessageFilter(this);
            // Повышает качество вывода на экран ,и за счет разбивки на "сегменты изображение", позволяет избежать мерцания изображения.
            this.DoubleBuffered = true;
            this.BackColor = Color.White;
            // Cells and brush are first built from the initial 10 by 10 count and 15-pixel cells,
            // and CreateBrush also sets the initial size.
            this.SetCells();
            this.CreateBrush();
        }
        /// <summary>
        /// Получает или задает цвет фона элемента управления.
        /// </summary>
        [DefaultValue(typeof(System.Drawing.Color),"White")]
        public override System.Drawing.Color BackColor
        {
            get
            {
                return base.BackColor;
            }
            set
            {
                base.BackColor = value;
            }
        }
        /// <summary>
        /// Вызывает событие <see cref="Control.Resize">Resize</see>.
        /// </summary>
        /// <param name="e">
        /// Объект <see cref="EventArgs"/>, содержащий данные события.
        /// </param>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            // Size follows the grid, not the layout. For 10 columns of 15 pixels the width is 5 *
            // 2 + 10 * 15 = 160, and it becomes 161 with the extra pixel that holds the right and
            // bottom grid lines. Any size set by the designer or a parent is replaced here.
            int width = Offset * 2 + CellsCount.Width * CellSize.Width;
            int height = Offset * 2 + CellsCount.Height * CellSize.Height;

            base.Size = new Size(width + 1, height + 1);
        }
        /// <summary>
        /// Вызывает событие <see cref="Control.Paint">Paint</see>.
        /// </summary>
        /// <param name="pe">Объект <see cref="PaintEventArgs"/>,содержащий данные событий.</param>
        protected override void OnPaint(PaintEventArgs pe)
        {
            base.OnPaint(pe);
            // The grid is painted first and the border on top, so the grid fill never covers the
            // border line.
            this.DrawGrid(pe.Graphics);
            this.DrawBorder(pe.Graphics);
        }
        /// <summary>
        /// Вызывает событие <see cref="Control.MouseClick">MouseClick</see>.
        /// </summary>
        /// <param name="e">
        /// <see cref="MouseEventArgs"/>,содержащий данные событий.
        /// </param>
        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            // Points on grid lines or in the margin hit no cell, so clicks there raise no
            // CellClick.
            Cell c = this.HitTest(e.Location);
            if (c != null)
                this.OnCellClick(new CellEventArgs(c));
        }
        /// <summary>
		/// Отрисовывает сетку карты.
		/// </summary>
		/// <param name="g">Поверхность отрисовка на которой будет отображена сетка карты.</param>
        private void DrawGrid(Graphics g)
        {
            // TextureBrush tiles from the drawing origin, so shifting the origin by Offset makes
            // each tile start exactly at a cell's top-left corner.
            g.TranslateTransform(Offset, Offset);
            // The extra pixel in each direction shows the first column and row of the next tile,
            // which close the right and bottom edges. For example, 10 cells of 15 pixels fill 151
            // pixels, and pixel 150 is the next tile's left line.
            g.FillRectangle(this.brush, new Rectangle(0, 0, CellsCount.Width * CellSize.Width + 1, CellsCount.Height * CellSize.Height + 1));
            g.ResetTransform();
        }
        /// <summary>
		/// Рисует рамку "карты ячеек".
		/// </summary>
		/// <param name="g">Поверхность - на которой будет отображена рамка карты ячеек.</param>
        private void DrawBorder(Graphics g)
        {
            // Width - 1 and Height - 1 keep the one-pixel outline inside the control, since
            // DrawRectangle draws its right and bottom edges on those coordinates.
            using (Pen pen = new Pen(BorderColor))
                g.DrawRectangle(pen, new Rectangle(0, 0, Width - 1, Height - 1));
        }
        /// <summary>
		/// Создает текстурную кисть для отрисовки сетки карты.
		/// </summary>
        private void CreateBrush()
        {
            Bitmap bm = new Bitmap(CellSize.Width, CellSize.Height);
            Graphics gr = Graphics.FromImage(bm);
            Pen pen = new Pen(GridColor);
            // Only the top and left edges of each tile are drawn; tiling supplies the lines
            // between neighbouring cells.
            gr.DrawLine(pen, CellSize.Width, 0, 0, 0);
            gr.DrawLine(pen, 0, CellSize.Height, 0, 0);
            if (this.brush != null)
                this.brush.Dispose();
            this.brush = new TextureBrush(bm);
            pen.Dispose();
            gr.Dispose();
            bm.Dispose();
            // Because it resizes and invalidates here, every caller of CreateBrush, including the
            // constructor, leaves the control correctly sized and repainted.
            this.OnResize(EventArgs.Empty);
            this.Invalidate();
        }
        /// <summary>
		/// Создает "карту ячеек", которая будет содержать объекты <see cref="Cells"/>.
		/// </summary>
        private void SetCells()
        {
            // A new collection replaces the old one, so cells from before a size or count change
            // are dropped along with their Selected, Value and Tag. The indexer's width is the
            // count captured here.
            this._Cells = new CellCollection(CellsCount);
            for (Int32 y = 0; y < CellsCount.Height; y++)
            {
                for (Int32 x = 0; x < CellsCount.Width; x++)
                {
                    // Rows are the outer loop and columns the inner, so cells are added in the
                    // row-major order that CellCollection's indexer expects.
                    Cells.Add(new Cell(x, y, GetCellBounds(x, y)));
                }
            }
        }
        /// <summary>
		/// Получает размеры ячейки.
		/// </summary>
		/// <param name="x">Помложения ячейки по координате x.</param>
		/// <param name="y">Помложения ячейки по координате y.</param>
		/// <returns>Возвращает объект <see cref="Rectangle"/>, который указывает положение и размер указанной ячейки.</returns>
        private Rectangle GetCellBounds(int x, int y)
        {
            // Bounds start one pixel past the grid line and are one pixel smaller than the cell.
            // With 15-pixel cells, cell (2, 1) gets x = 5 + 30 + 1 = 36, y = 5 + 15 + 1 = 21 and a
            // size of 14 by 14.
            int cellPosX = Offset + x * CellSize.Width + 1;
            int cellPosY = Offset + y * CellSize.Height + 1;
            return new Rectangle(cellPosX, cellPosY, CellSize.Width - 1, CellSize.Height - 1);
        }
        /// <summary>
		/// Возвращает объект <see cref="Cell">ячейки</see> по указанным координатам.
		/// </summary>
		/// <param name="pt">Объект <see cref="Point"/>.</param>
		/// <returns>Объект <see cref="Cell.Bounds">размера ячейки</see> равный объекту <see cref="Point"/>.</returns>
        public Cell HitTest(Point pt)
        {
            Cell result = null;
            // Для каждого объекта
            foreach (Cell c in Cells)
            {
                // Cell bounds never overlap, so the first match is the only one; the scan is
                // linear in the number of cells.
                if (c.Bounds.Contains(pt))
                {
                    result = c;
                    break;
                }
            }
            return result;
        }
        /// <summary>
        /// Вызывает событие <see cref="CellClick">CellClick</see>.
        /// </summary>
        /// <param name="e">
        /// Объект <see cref="CellEventArgs"/>, содержащий данные события.
        /// </param>
        protected virtual void OnCellClick(CellEventArgs e)
        {
            if (this.cellClick != null)
                this.cellClick(this, e);
            // Focus is taken after the handlers run, so later key presses pass the Focused check
            // in PreFilterMessage.
            this.Focus();
        }

        #region IMessageFilter Members
        /// <summary>
		/// Фильтрует входящее сообщения о нажатии клавиш.
		/// </summary>
		/// <param name="m">Информация об обрабатываемого сообщения приложения, Windows.</param>
		/// <returns>
		/// Значение true – если фильтр уничтожает сообщение; инее значение false.
		/// </returns>
		public bool PreFilterMessage(ref Message m)
		{
			// Every application message passes through here; only messages with code 256 are
			// handled, and only while this control has focus.
			if (this.Focused && (m.Msg == 256))
			{
				// WParam carries the key; the modifier keys held down are added to it.
				Keys keyData = ((Keys)m.WParam.ToInt64() & Keys.KeyCode) | Control.ModifierKeys;
				this.OnKeyDown(new KeyEventArgs(keyData));
			}
			// Returning false lets the message continue to its normal target after OnKeyDown has
			// run, so shortcut and dialog keys still work; ProcessKeyMessage keeps it from
			// raising KeyDown a second time.
			return false;
		}
        #endregion
        /// <summary>
        /// KeyDown has been raised by <see cref="PreFilterMessage"/> already.
        /// </summary>
        protected override bool ProcessKeyMessage(ref Message m)
        {
            if (m.Msg == 256)
                return true;
            return base.ProcessKeyMessage(ref m);
        }
        /// <summary>
        /// Removes the message filter and frees the texture brush.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                Application.RemoveMessageFilter(this);
                this.brush.Dispose();
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// Модуль финализации классе, имитирующего IDispose.
        /// </summary>
        ~Map()
        {
            // Undoes the registration made in the constructor and frees the texture brush before
            // the base disposal.
            Application.RemoveMessageFilter(this);
            if (this.brush != null)
                this.brush.Dispose();
            this.Dispose(false);
        }
    }
}
