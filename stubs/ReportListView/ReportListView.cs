// Stand-in for the ReportListView control library: a ListView in Details view whose rows are
// painted in two alternating colours and whose columns sort when their header is clicked.
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;

namespace ReportListView
{
    public delegate void ColumnSortedEventHandler();

    public class ReportListView : ListView
    {
        private Color evenColor = Color.White;
        private Color oddColor = Color.White;
        private bool sortingEnabled;
        private int sortColumn = -1;
        private bool descending;

        /// <summary>Raised after a click on a column header has sorted the rows.</summary>
        public event ColumnSortedEventHandler ColumnSorted;

        public Color EvenColor
        {
            get { return evenColor; }
            set { evenColor = value; }
        }

        public Color OddColor
        {
            get { return oddColor; }
            set { oddColor = value; }
        }

        /// <summary>The first selected row, or null when none is selected.</summary>
        public ListViewItem SelectedItem
        {
            get { return SelectedItems.Count == 0 ? null : SelectedItems[0]; }
        }

        /// <summary>Paints the rows in their current order: the first row, 0, is even.</summary>
        public void SetColors()
        {
            foreach (ListViewItem item in Items)
                item.BackColor = item.Index % 2 == 0 ? evenColor : oddColor;
        }

        /// <summary>From now on a click on a column header sorts by that column, a second click on
        /// the same column reverses the order.</summary>
        public void EnableColumnSorting()
        {
            sortingEnabled = true;
        }

        protected override void OnColumnClick(ColumnClickEventArgs e)
        {
            base.OnColumnClick(e);
            if (!sortingEnabled)
                return;
            descending = e.Column == sortColumn && !descending;
            sortColumn = e.Column;
            ListViewItemSorter = new RowComparer(sortColumn, descending);
            Sort();
            // Later additions keep the order they are added in.
            ListViewItemSorter = null;
            if (ColumnSorted != null)
                ColumnSorted();
        }

        private class RowComparer : IComparer
        {
            private readonly int column;
            private readonly bool descending;

            public RowComparer(int column, bool descending)
            {
                this.column = column;
                this.descending = descending;
            }

            public int Compare(object x, object y)
            {
                string a = Cell((ListViewItem)x), b = Cell((ListViewItem)y);
                double na, nb;
                int result = double.TryParse(a, out na) && double.TryParse(b, out nb)
                    ? na.CompareTo(nb)
                    : string.Compare(a, b, StringComparison.CurrentCultureIgnoreCase);
                return descending ? -result : result;
            }

            private string Cell(ListViewItem item)
            {
                return column < item.SubItems.Count ? item.SubItems[column].Text : "";
            }
        }
    }
}
