using System.Windows.Forms;
using Xunit;

namespace CSharpTests
{
    public class PreviewTests
    {
        [Fact]
        public void PreviewRefusesEveryCallUntilTheControlIsAttached()
        {
            // Solid Edge's preview control is not on this machine, so AxHost never attaches it.
            var preview = new AxSEPreviewLib.AxSEPreview();
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => preview.Filename = "part.par");
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => preview.ViewPerspective);
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => preview.Fit());
        }
    }
}
