// PLACEHOLDER (skeleton)
using System.Collections;
using System.Windows.Forms;
namespace LorreTro
{
    public class ColHeader : ColumnHeader { public bool ascending; }
    public class SortWrapper
    {
        public ListViewItem sortItem;
        public SortWrapper(ListViewItem item, int column) { sortItem = item; }
        public class SortComparer : IComparer { public SortComparer(bool ascending) { } public int Compare(object x, object y) { return 0; } }
    }
}
