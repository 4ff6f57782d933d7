// PLACEHOLDER (skeleton)
using System.Drawing;
using System.Windows.Forms;
namespace LorreTro
{
    public class PictureButton : Control { public Image Image { get; set; } public Image ImagePressed { get; set; } public Image ImageDisabled { get; set; } }
}
