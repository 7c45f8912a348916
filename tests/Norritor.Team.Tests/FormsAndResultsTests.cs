/*
 * Tests how NorriTorForm works with its host: enabling of the init button, the WindowStateChanged
 * event and strip merging by MergeStyle. It also tests the XML round trip of ResultCollection.
 * Form tests that need MDI behaviour open the form as a child of a shown TestHost window and pump
 * DoEvents after each WindowState change, so the change is handled before they assert.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;
using Norritor.Team.Core;
using Norritor.Team.Core.Forms;
using Xunit;

namespace Norritor.Team.Tests
{
    public class NorriTorFormTests
    {
        /// <summary>
        /// MergingForm records each MergeStrips call instead of merging, so the test can compare
        /// the order of merge and unmerge requests.
        /// </summary>
        class MergingForm : NorriTorForm
        {
            public List<bool> Merges = new List<bool>();
            public MergingForm(IAppHelper appHelper, ToolStripButton initButton) : base(appHelper, initButton) { }
            protected override void MergeStrips(bool merge) { Merges.Add(merge); }
        }

        [Fact]
        public void InitButtonIsDisabledWhileFormIsOpen()
        {
            using (TestHost host = new TestHost())
            {
                ToolStripButton button = new ToolStripButton();
                NorriTorForm form = new NorriTorForm(host, button);
                form.Show();
                // The button handed to the constructor must be disabled while the form is open and
                // enabled again once it closes.
                Assert.False(button.Enabled);
                form.Close();
                Assert.True(button.Enabled);
            }
        }

        [Fact]
        public void WindowStateChangedOnStateChangeOnly()
        {
            using (TestHost host = TestHost.Show())
            {
                // An MDI child, as the plugins' windows are: Mono sizes it without a window manager.
                NorriTorForm form = new NorriTorForm();
                form.MdiParent = host.Window;
                int raised = 0;
                form.WindowStateChanged += delegate { raised++; };
                form.Show();
                form.Size = new Size(300, 200);
                // A resize alone must not raise the event. Only the later move to Maximized
                // counts.
                Assert.Equal(0, raised);
                form.WindowState = FormWindowState.Maximized;
                Application.DoEvents();
                Assert.Equal(1, raised);
            }
        }

        [Fact]
        public void MergeStripsFollowsMergeStyle()
        {
            using (TestHost host = TestHost.Show())
            {
                MergingForm form = new MergingForm(host, null);
                form.MdiParent = host.Window;
                form.Show();
                // With the default style, showing the form merges its strips exactly once.
                Assert.Equal(new[] { true }, form.Merges);

                form.Merges.Clear();
                // With MergeStyle.Maximized, the strips merge on maximize and unmerge on the
                // return to Normal, which gives true and then false.
                form.MergeStyle = MergeStripStyle.Maximized;
                form.WindowState = FormWindowState.Maximized;
                Application.DoEvents();
                form.WindowState = FormWindowState.Normal;
                Application.DoEvents();
                Assert.Equal(new[] { true, false }, form.Merges);
            }
        }
    }

    public class ResultCollectionTests
    {
        [Fact]
        public void RecordsComeBackWholeFromXml()
        {
            ResultCollection results = new ResultCollection();
            DateTime date = new DateTime(2008, 1, 5, 12, 30, 0);
            // Value holds the ticks of a TimeSpan of 95.4 s. The fractional seconds, the non-ASCII
            // name and the exact date must all survive serialization.
            results.Add(new Result { Level = 3, Name = "Иван", Value = TimeSpan.FromSeconds(95.4).Ticks, Date = date });
            XmlSerializer serializer = new XmlSerializer(typeof(ResultCollection));
            StringWriter writer = new StringWriter();
            serializer.Serialize(writer, results);

            ResultCollection back = (ResultCollection)serializer.Deserialize(new StringReader(writer.ToString()));
            Result r = Assert.Single(back);
            Assert.Equal(3, r.Level);
            Assert.Equal("Иван", r.Name);
            Assert.Equal(TimeSpan.FromSeconds(95.4).Ticks, r.Value);
            Assert.Equal(date, r.Date);
        }
    }
}
