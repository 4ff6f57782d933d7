using System.Collections;
using System.Windows.Forms;

namespace LorreTro
{
	/// <summary>
	/// A list column that remembers the order it was last sorted in.
	/// </summary>
	public class ColHeader : ColumnHeader
	{
		public bool ascending;
	}

	/// <summary>
	/// Holds a list row with the column it is sorted by.
	/// </summary>
	public class SortWrapper
	{
		public ListViewItem sortItem;
		public int sortColumn;

		public SortWrapper(ListViewItem item, int column)
		{
			sortItem = item;
			sortColumn = column;
		}

		public string Text
		{
			get { return sortItem.SubItems[sortColumn].Text; }
		}

		/// <summary>
		/// Whole numbers (the ages in days) compare by value, so "9" comes before "10"; other
		/// text compares as text.
		/// </summary>
		public class SortComparer : IComparer
		{
			bool ascending;

			public SortComparer(bool ascending)
			{
				this.ascending = ascending;
			}

			public int Compare(object x, object y)
			{
				string a = ((SortWrapper)x).Text;
				string b = ((SortWrapper)y).Text;
				int na, nb;
				int result = (int.TryParse(a, out na) && int.TryParse(b, out nb)) ? na.CompareTo(nb) : string.Compare(a, b);
				return ascending ? result : -result;
			}
		}
	}
}
