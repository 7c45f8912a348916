/*
 * Holds a map's cells as a flat list in row-major order and adds a column-and-row indexer over it.
 */
using System;
using System.Collections.Generic;
using System.Drawing;

namespace Norritor.Team.Controls
{
    public class CellCollection : List<Cell>
    {
        private Size cellsCount = Size.Empty;
        internal CellCollection(Size cellsCount)
        {
            this.cellsCount = cellsCount;
        }

        /// <summary>
        /// Получение ячейки по указанным координатам. 
        /// </summary>
        /// <param name="col">Столбец</param>
        /// <param name="row">Ряд</param>
        /// <returns>Возвращает указанный Cell</returns>
        public Cell this[int col, int row]
        {
            get
            {
                // Row-major index: with width 10, col 3 and row 2 give 2 * 10 + 3 = 23; the width
                // is the one captured at construction.
                Int32 index = row * cellsCount.Width + col;
                return base[index];
            }
        }
    }
}
