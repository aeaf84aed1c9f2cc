/*
 * Tests a range bar control by calling its mouse handlers directly on a subclass, with no window
 * shown. Each Drag presses, moves and releases at one height, so a whole gesture goes through the
 * control's own hit testing and clamping. The subclass counts RangeChanging events, and the tests
 * check RangeMinimum and RangeMaximum along with that count.
 */
using System;
using System.Windows.Forms;
using Xunit;

namespace SoWavFilter.Tests
{
    public class RangeBarTests
    {
        // Scale 0..1000 over 1000 pixels between the 12-pixel pads (half a mark of height 24), so
        // a value sits at x = value + 12. Y 30 lies inside the marks, below the value text.
        private class Bar : SORangeBar.SORangeBar
        {
            /// <summary>
            /// Incremented by the RangeChanging handler; tests compare it with the number of drags
            /// that moved a mark.
            /// </summary>
            public int Changes;

            public Bar(int min, int max)
            {
                HeightOfMark = 24;
                TotalMinimum = 0;
                TotalMaximum = 1000;
                RangeMinimum = min;
                RangeMaximum = max;
                Size = new System.Drawing.Size(1024, 63);
                // Attached after the range is set, so the setup assignments raise no counted
                // events.
                RangeChanging += (s, e) => Changes++;
            }

            /// <summary>
            /// pressOffset shifts press, move and release alike, so it picks which of two stacked
            /// marks is hit without changing the distance dragged; for example Drag(600, 100, 3)
            /// presses at x 615 and releases at x 115.
            /// </summary>
            public void Drag(int fromValue, int toValue, int pressOffset = 0)
            {
                OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, fromValue + 12 + pressOffset, 30, 0));
                OnMouseMove(new MouseEventArgs(MouseButtons.Left, 0, toValue + 12 + pressOffset, 30, 0));
                OnMouseUp(new MouseEventArgs(MouseButtons.Left, 1, toValue + 12 + pressOffset, 30, 0));
            }
        }

        [Fact]
        public void DraggingAMarkMovesItAndRaisesRangeChanging()
        {
            using (var bar = new Bar(200, 600))
            {
                bar.Drag(200, 350);
                bar.Drag(600, 800);
                Assert.Equal(350, bar.RangeMinimum);
                Assert.Equal(800, bar.RangeMaximum);
                // One event for each of the two drags.
                Assert.Equal(2, bar.Changes);
            }
        }

        [Fact]
        public void MarksStopAtEachOtherAndAtTheScaleEnds()
        {
            using (var bar = new Bar(200, 600))
            {
                // The low mark is dragged toward 900 but stops on the high mark at 600, which
                // leaves both marks stacked at the same x.
                bar.Drag(200, 900);
                Assert.Equal(600, bar.RangeMinimum);
                bar.Drag(600, 100, 3);   // press right of the stacked marks: the high mark
                Assert.Equal(600, bar.RangeMaximum);
                bar.Drag(600, -50, -3);  // left of them: the low mark
                Assert.Equal(0, bar.RangeMinimum);
                // With the low mark now at 0, a press at 600 hits the high mark, which clamps to
                // the scale end 1000 instead of going to 1100.
                bar.Drag(600, 1100);
                Assert.Equal(1000, bar.RangeMaximum);
            }
        }

        [Fact]
        public void HiddenMarkAndPressesBesideTheMarksMoveNothing()
        {
            using (var bar = new Bar(200, 600))
            {
                bar.ShowLowMark = false;
                // A press on the hidden low mark at 200 grabs nothing, and 400 lies between the
                // marks, so neither drag changes the range or raises an event.
                bar.Drag(200, 300);
                bar.Drag(400, 500);
                Assert.Equal(200, bar.RangeMinimum);
                Assert.Equal(600, bar.RangeMaximum);
                Assert.Equal(0, bar.Changes);
            }
        }
    }
}
