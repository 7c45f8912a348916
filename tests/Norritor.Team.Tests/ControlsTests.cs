/*
 * Exercises the custom controls: the Map board's cell layout, hit testing, clicks, key routing and
 * release after Dispose; the ColorPeacker's change events and data binding; and the ProgressBar's
 * ranges, change event and background flare. Tests that need real window handles show a Form and
 * pump Application.DoEvents, so that focus and layout messages are handled before they assert.
 * Protected members are reached through the TestMap subclass, and private ones by reflection.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Norritor.Team.Controls;
using Xunit;

namespace Norritor.Team.Tests
{
    public class MapTests
    {
        /// <summary>
        /// TestMap records each key code instead of running the base key handling. It exposes the
        /// protected OnMouseClick and WndProc, so a test can feed in a click point or a raw message
        /// directly.
        /// </summary>
        class TestMap : Map
        {
            public List<Keys> Keys = new List<Keys>();
            protected override void OnKeyDown(KeyEventArgs e) { Keys.Add(e.KeyCode); }
            public void ClickAt(Point point) { OnMouseClick(new MouseEventArgs(MouseButtons.Left, 1, point.X, point.Y, 0)); }
            public void Dispatch(Message m) { WndProc(ref m); }
        }

        [Fact]
        public void CellsFollowCountAndSize()
        {
            Map map = new Map();
            map.CellsCount = new Size(4, 3);
            map.CellSize = new Size(20, 10);
            Assert.Equal(12, map.Cells.Count);
            // Cells are in row-major order. Index 6 on a 4-wide grid is X = 6 % 4 = 2 and Y = 6 /
            // 4 = 1, and the two-index indexer must return that same object.
            Cell cell = map.Cells[6];
            Assert.Equal(new[] { 2, 1 }, new[] { cell.X, cell.Y });
            Assert.Same(cell, map.Cells[2, 1]);
            // The expected numbers fit a 20 by 10 pitch with a 6-pixel offset, each cell one pixel
            // smaller than its pitch: 6 + 2 * 20 = 46, 6 + 1 * 10 = 16, 20 - 1 = 19 and 10 - 1 =
            // 9. The whole control is 4 * 20 + 11 = 91 wide and 3 * 10 + 11 = 41 high.
            Assert.Equal(new Rectangle(46, 16, 19, 9), cell.Bounds);
            Assert.Equal(new Size(91, 41), map.Size);
        }

        [Fact]
        public void HitTestFindsCellButNotLinesOrMargin()
        {
            Map map = new Map();
            // Uses the default count and size. A point on a grid line (x 20) or in the margin (2,
            // 2) must give null, not the nearest cell.
            Assert.Same(map.Cells[1, 0], map.HitTest(new Point(25, 10)));
            Assert.Null(map.HitTest(new Point(20, 10)));
            Assert.Null(map.HitTest(new Point(2, 2)));
        }

        [Fact]
        public void ClickOnCellRaisesCellClick()
        {
            TestMap map = new TestMap();
            Cell clicked = null;
            map.CellClick += delegate (object sender, CellEventArgs e) { clicked = e.Cell; };
            // The click arrives only as a point through OnMouseClick, so the map itself must find
            // the hit cell and raise CellClick with it.
            map.ClickAt(new Point(40, 25));
            Assert.Same(map.Cells[2, 1], clicked);
        }

        [Fact]
        public void KeyDownMessageReachesOnKeyDownOnlyWithFocus()
        {
            using (Form form = new Form())
            {
                TestMap map = new TestMap();
                TextBox other = new TextBox();
                form.Controls.Add(other);
                form.Controls.Add(map);
                form.Show();
                other.Focus();
                // DoEvents lets the focus change take effect before the filter is asked.
                Application.DoEvents();
                // 256 is the Win32 WM_KEYDOWN message, with the key code in WParam. The handle is
                // zero, so the filter's choice cannot rest on the message being addressed to the
                // map.
                Message m = Message.Create(IntPtr.Zero, 256, new IntPtr((int)Keys.D5), IntPtr.Zero);
                map.PreFilterMessage(ref m);
                Assert.Empty(map.Keys);
                map.Focus();
                Application.DoEvents();
                // Even with focus, the filter must return false, so the key is not swallowed for
                // the rest of the application.
                Assert.False(map.PreFilterMessage(ref m));
                // The message then goes on to the board, which raises no second KeyDown.
                map.Dispatch(Message.Create(map.Handle, 256, new IntPtr((int)Keys.D5), IntPtr.Zero));
                Assert.Equal(Keys.D5, Assert.Single(map.Keys));
            }
        }

        [Fact]
        public void DisposedMapIsNotKeptByItsMessageFilter()
        {
            // The WeakReference lets the test watch for collection without holding the map itself.
            WeakReference map = null;
            // Made on a thread of its own, so that no stack of a live thread still points at it.
            Thread maker = new Thread(delegate () { Map made = new Map(); made.Dispose(); map = new WeakReference(made); });
            maker.Start();
            maker.Join();
            // Collect, wait for finalizers, then collect again, so objects reachable only from
            // finalizable ones are freed as well. Any remaining strong reference, such as a
            // still-registered message filter, would keep IsAlive true.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();
            Assert.False(map.IsAlive);
        }
    }

    public class ColorPeackerTests
    {
        class ColorSource
        {
            public Color Color { get; set; }
        }

        [Fact]
        public void NewValueRaisesChangeOnceAndSameValueNothing()
        {
            ColorPeacker peacker = new ColorPeacker();
            List<string> raised = new List<string>();
            // Setting the same color a second time must raise nothing. The first set raises
            // ColorChanged, with the peacker as sender, before PropertyChanged for Value.
            peacker.ColorChanged += delegate (object sender, EventArgs e) { Assert.Same(peacker, sender); raised.Add("Color"); };
            peacker.PropertyChanged += delegate (object sender, PropertyChangedEventArgs e) { raised.Add(e.PropertyName); };
            peacker.Value = Color.Red;
            peacker.Value = Color.Red;
            Assert.Equal(new[] { "Color", "Value" }, raised);
        }

        [Fact]
        public void BoundPeackerWritesNewValueIntoSource()
        {
            ColorSource source = new ColorSource { Color = Color.White };
            using (Form form = new Form())
            {
                ColorPeacker peacker = new ColorPeacker();
                form.Controls.Add(peacker);
                // With formatting enabled and OnPropertyChanged mode, the binding writes
                // source.Color as soon as the peacker reports a change, not on validation. The
                // form is shown first so the binding is active by then.
                peacker.DataBindings.Add(new Binding("Value", source, "Color", true, DataSourceUpdateMode.OnPropertyChanged));
                form.Show();
                peacker.Value = Color.Navy;
                Assert.Equal(Color.Navy, source.Color);
            }
        }
    }

    public class ProgressBarTests
    {
        [Fact]
        public void ValueAndMaximumKeepTheirRange()
        {
            Norritor.Team.Controls.ProgressBar bar = new Norritor.Team.Controls.ProgressBar();
            // The default range is expected to be 0 to 100, so 101 and -1 throw. A Maximum of 0
            // throws too.
            Assert.Throws<ArgumentOutOfRangeException>(() => bar.Value = 101);
            Assert.Throws<ArgumentOutOfRangeException>(() => bar.Value = -1);
            Assert.Throws<ArgumentOutOfRangeException>(() => bar.Maximum = 0);
            bar.Value = 80;
            // Lowering Maximum below the current Value clamps Value instead of throwing, so 80
            // becomes 50.
            bar.Maximum = 50;
            Assert.Equal(50, bar.Value);
        }

        [Fact]
        public void ValueChangedOnlyOnChange()
        {
            Norritor.Team.Controls.ProgressBar bar = new Norritor.Team.Controls.ProgressBar();
            int raised = 0;
            bar.ValueChanged += delegate { raised++; };
            bar.Value = 10;
            bar.Value = 10;
            Assert.Equal(1, raised);
        }

        [Fact]
        public void FlareTouchesBarOnlyOnItsThreadAndStopsWithIt()
        {
            Norritor.Team.Controls.ProgressBar bar = new Norritor.Team.Controls.ProgressBar();
            // The private timer is read by reflection so that its state can be checked both inside
            // and after the using block.
            System.Windows.Forms.Timer flareTimer = (System.Windows.Forms.Timer)typeof(Norritor.Team.Controls.ProgressBar).GetField("m_flareTimer", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(bar);
            using (Form form = new Form())
            {
                form.Controls.Add(bar);
                bar.Value = 50;
                form.Show();
                bar.Refresh();
                // The flare runs on a thread of its own, as the flare timer starts it.
                Exception failure = null;
                Thread flare = new Thread(delegate ()
                {
                    try { typeof(Norritor.Team.Controls.ProgressBar).GetMethod("DoShowFlare", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(bar, null); }
                    catch (TargetInvocationException e) { failure = e.InnerException; }
                });
                // CheckForIllegalCrossThreadCalls is static and applies to the whole process.
                // While it is set, any direct touch of the bar from the flare thread throws, and
                // the catch stores that as the failure. The finally clears the flag again, and the
                // assembly disables parallel tests so no other test sees it.
                Control.CheckForIllegalCrossThreadCalls = true;
                try
                {
                    flare.Start();
                    // The UI thread keeps pumping messages while the flare thread runs, so any
                    // call the flare marshals onto the bar's thread can finish instead of waiting
                    // forever.
                    while (flare.IsAlive)
                        Application.DoEvents();
                }
                finally { Control.CheckForIllegalCrossThreadCalls = false; }
                Assert.Null(failure);
                Assert.True(flareTimer.Enabled);
            }
            // The timer runs while the bar lives, and disposing the form together with the bar
            // must stop it.
            Assert.False(flareTimer.Enabled);
        }
    }
}
