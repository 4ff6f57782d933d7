// PLACEHOLDER (skeleton)
using System.Windows.Forms;
namespace LorreTro
{
    public class frmPickUpSummary : Form
    {
        public ListBox.ObjectCollection trackObjs;
        public TextBox txtName = new TextBox();
        public TextBox txtID = new TextBox();
        public NorleRio.Signature _signature = new NorleRio.Signature();
    }
}
