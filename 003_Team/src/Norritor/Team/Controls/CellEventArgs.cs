/*
 * Event data carrying one Cell; the internal parameterless constructor leaves Cell null.
 */
using System;

namespace Norritor.Team.Controls
{
    public class CellEventArgs:EventArgs
    {
        private Cell _Cell;

        internal CellEventArgs() { }
        public CellEventArgs(Cell cell) { _Cell = cell; }

        public Cell Cell
        {
            get { return _Cell; }
        }
    }
}
