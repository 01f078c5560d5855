using System.Collections.Generic;
using System.Windows.Forms;
using quameVik.AppUnion;
using Xunit;

public class tbRingPanelTests
{
    // 100 px of wave inside a 6 px padding on each side: 100 ms a pixel for a 10 s track.
    private class Probe : tbRingPanel
    {
        public Probe()
        {
            Padding = new Padding(6, 0, 6, 0);
            Width = 112;
            Height = 50;
            MusicLength = 10000;
            StartTime = 2000;
            EndTime = 8000;
        }

        public void Drag(int fromX, int toX)
        {
            OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, fromX, 20, 0));
            OnMouseMove(new MouseEventArgs(MouseButtons.Left, 0, toX, 20, 0));
            OnMouseUp(new MouseEventArgs(MouseButtons.Left, 1, toX, 20, 0));
        }
    }

    [Fact]
    public void DraggingAMarkerStopsAtTheOtherMarkerAndAtTheTrackEnd()
    {
        Probe panel = new Probe();
        List<string> cuts = new List<string>();
        List<int> seeks = new List<int>();
        panel.TimeChange += (start, end) => cuts.Add(start + "-" + end);
        panel.PlayTimeChange += pos => seeks.Add(pos);

        panel.Drag(27, 100);   // start marker (x 26) past the end marker
        panel.Drag(88, 200);   // end marker (x 86) past the end of the track
        panel.Drag(46, 46);    // a click inside the cut
        panel.Drag(20, 20);    // a click before it

        Assert.Equal(new[] { "8000-8000", "8000-10000" }, cuts);
        Assert.Equal(new[] { 8000, 8000 }, seeks);
    }
}
