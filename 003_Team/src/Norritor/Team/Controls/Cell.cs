/*
 * Describes one grid cell: its fixed column, row and pixel bounds, plus free per-cell state that
 * games set and read. Position and bounds are set once by the internal constructor, which Map
 * calls when it builds its cells. Selected, Value, Tag and Tip are plain storage and trigger no
 * redraw or events.
 */
using System;
using System.Drawing;

namespace Norritor.Team.Controls
{
    /// <summary>
    /// Описывает ячейку, содержащую ссылку на объект, состояние, указанного столбца и ряда
    /// </summary>
    public class Cell
    {
        /// <summary>
        /// Создает новый объект ячейки
        /// </summary>
        /// <param name="X">Координата x</param>
        /// <param name="Y">Координата y</param>
        /// <param name="rect">Размер ячейки</param>
        internal Cell(int X, int Y, Rectangle rect)
        {
            this._X = X;
            this._Y = Y;
            // The rectangle is the cell's area inside the grid lines as computed by Map, and it is
            // what Map.HitTest tests click points against.
            this._Bounds = rect;
        }

        private Int32 _X;
        /// <summary>
        /// Возвращает координату x ячейки
        /// </summary>
        public Int32 X
        {
            get { return _X; }
        }

        private Int32 _Y;
        /// <summary>
        /// Возвращает координату у ячейки
        /// </summary>
        public Int32 Y
        {
            get { return _Y; }
        }

        private Rectangle _Bounds;
        /// <summary>
        /// Возвращает область ячейки
        /// </summary>
        public Rectangle Bounds
        {
            get { return _Bounds; }
        }

        private Boolean _Selected;
        /// <summary>
        /// Получает или задает состояние выбора ячейки
        /// </summary>
        public Boolean Selected
        {
            get { return _Selected; }
            set { _Selected = value; }
        }

        private int _Value;
        /// <summary>
        /// Получает или задает какое либо значение ячейки
        /// </summary>
        public Int32 Value
        {
            get { return _Value; }
            set { _Value = value; }
        }
        private object _Tag;
        /// <summary>
        /// Получает или задает значения (тип Object) ячейки
        /// </summary>
        public object Tag
        {
            get { return _Tag; }
            set { _Tag = value; }
        }

        /// <summary>
        /// Starts as an empty string rather than null, so Tip can be used without a null check
        /// until a caller assigns null.
        /// </summary>
        private String _ToolTip = "";
        /// <summary>
        /// Получает или задает подсказку при наведении указателя мыши на ячейку
        /// </summary>
        public String Tip
        {
            get { return _ToolTip; }
            set { _ToolTip = value; }
        }

        public override string ToString()
        {
            // Formats as column;row - value; for example, column 3, row 2 and value 7 give 3;2 -
            // 7.
            return this._X.ToString() + ";" + this._Y.ToString() + " - " + this.Value.ToString();
        }
    }
}
