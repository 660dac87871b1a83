/*
 * Orders ListView items by the text of one column, compared case-insensitively, in the direction
 * set through Order. SortColumn and Order are read on every Compare call, so they should be set
 * before the list is sorted.
 */
using System;
using System.Collections;
using System.Windows.Forms;

namespace SidTool_2
{
    public class ListViewColumnSorter : IComparer
    {
        private int ColumnToSort;
        private SortOrder OrderOfSort;
        private CaseInsensitiveComparer ObjectCompare;

        public int SortColumn
        {
            set
            {
                this.ColumnToSort = value;
            }
            get
            {
                return this.ColumnToSort;
            }
        }

        public SortOrder Order
        {
            set
            {
                this.OrderOfSort = value;
            }
            get
            {
                return this.OrderOfSort;
            }
        }

        /// <summary>
        /// Initializes the default settings
        /// </summary>
        public ListViewColumnSorter()
        {
            this.ColumnToSort = 0;
            this.OrderOfSort = SortOrder.None;

            this.ObjectCompare = new CaseInsensitiveComparer();
        }

        /// <summary>
        /// Tuned to just string, as everything is in the first column of the ListView
        /// </summary>
        /// <param name="x">Object to compare</param>
        /// <param name="y">Object to compare</param>
        /// <returns>Compare result</returns>
        public Int32 Compare(Object x, Object y)
        {
            Int32 compareResult;
            ListViewItem listviewX, listviewY;

            listviewX = (ListViewItem)x;
            listviewY = (ListViewItem)y;

            // The column index must exist in both items' SubItems; index 0 is the item's own text.
            compareResult = ObjectCompare.Compare(listviewX.SubItems[ColumnToSort].Text, listviewY.SubItems[ColumnToSort].Text);

            // Descending negates the result, so "abc" against "ABD" gives a negative value when
            // ascending and a positive one when descending.
            if (OrderOfSort == SortOrder.Ascending)
            {
                return compareResult;
            }
            else if (OrderOfSort == SortOrder.Descending)
            {
                return (-compareResult);
            }
            else
            {
                // With SortOrder.None every pair compares equal, so no reordering is asked for.
                return 0;
            }
        }
    }
}
