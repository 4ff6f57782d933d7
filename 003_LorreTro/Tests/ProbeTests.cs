using System.Windows.Forms;
using Xunit;
namespace LorreTro.Tests
{
    public class ProbeTests
    {
        [Fact]
        public void SplashBuilds()
        {
            var f = new frmSplash();
            Assert.NotNull(Dialogs.Field<PictureButton>(f, "btnDone").Image);
            Assert.Equal("Welcome", Dialogs.Field<Label>(f, "lblMethod").Text.Substring(0,7));
        }
    }
}
