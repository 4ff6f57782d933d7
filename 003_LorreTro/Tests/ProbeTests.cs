using System.Windows.Forms;
using Xunit;
namespace LorreTro.Tests
{
    public class ProbeTests
    {
        [Fact]
        public void MessageBoxIsAnswered()
        {
            using (var d = new Dialogs())
            {
                var r = MessageBox.Show("hello there", "title");
                Assert.Contains(d.Seen, s => s.Contains("hello there"));
            }
        }
    }
}
