/*
 * Checks that a click on the DockPanel's pin button turns its private timer on and a second click
 * turns it off, with both controls read by reflection.
 */
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace CSharpTests
{
    public class DockPanelTests
    {
        [Fact]
        public void PinSwitchesToAutoHideAndBack()
        {
            using (var panel = new DockPanel.DockPanel())
            {
                var pin = (Button)typeof(DockPanel.DockPanel).GetField("customButton_Pin", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(panel);
                var timer = (Timer)typeof(DockPanel.DockPanel).GetField("timer1", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(panel);
                // The first click enables the timer and gives the pin an image.
                pin.PerformClick();
                Assert.True(timer.Enabled);
                Assert.NotNull(pin.Image);
                pin.PerformClick();
                Assert.False(timer.Enabled);
            }
        }
    }
}
