using System;
using System.Windows.Forms;
using System.Collections;
using System.Drawing;
using RENBEBEX.Classes.Controls;

namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// Represents a collection of columns. To get to the actual data use the indexer
	/// in conjunction with Lists.
	/// </summary>
	public class Columns
	{
		public ArrayList	lstColumns;
		protected PanelLocker		PanelLocker;

		public Columns()
		{
			lstColumns				= new ArrayList();
		}

		public void Add(ColumnBase colNew)
		{
			colNew.AddToOwner(this);
			lstColumns.Add(colNew);
		}
		public ColumnBase this[int iColumnPointer]
		{
			get 
			{
				return (ColumnBase)lstColumns[iColumnPointer]; 
			}
			set 
			{ 
				lstColumns[iColumnPointer] = value; 
			}
		}

		public virtual void SetPanelLocker(PanelLocker PanelLocker)
		{
			this.PanelLocker = PanelLocker;
		}
		public void RefreshParentForm()
		{
			if(PanelLocker != null)
			{
				PanelLocker.RefreshParent();
			}
		}

		/// <summary>
		/// This function draws as many columns as it can from the left (first) column.
		/// </summary>
		/// <param name="DrawState">State passed to each column's draw.</param>
		/// <param name="Graphics">Graphics object to draw on.</param>
		/// <param name="DrawArea">Rectangle to draw text within. Indicates
		/// 	position and maximium dimensions. Text is clipped to this area.</param>
		public void Draw(IColumnDrawState DrawState, Graphics Graphics, Rectangle DrawArea)
		{
			int iColumnGutter= DrawState.GetGutter();
			ColumnBase colBaseCurrent;
			bool boolFullyDrawn = true;

			// Stops after the first column whose Draw returns false, so that column is drawn but
			// none to its right.
			for(int iColumnPointer = 0; boolFullyDrawn && iColumnPointer < this.lstColumns.Count; iColumnPointer++)
			{
				colBaseCurrent = (ColumnBase)this.lstColumns[iColumnPointer];
				DrawArea.Width = colBaseCurrent.ColumnWidth;

				//Set clipping rectangle to the area about to display to.
				Graphics.Clip = new Region(DrawArea);

				boolFullyDrawn = colBaseCurrent.Draw(DrawState, Graphics, DrawArea, iColumnPointer);

				//Increment Column Region by width and gutter
				DrawArea.X+=DrawArea.Width + iColumnGutter;
			}
		}


		public int CalculateRowWidth(int iMargin, int iGutter)
		{
			int iWidth = iMargin;

			for(int iColumnPointer = 0; iColumnPointer < lstColumns.Count; iColumnPointer++)
			{
				iWidth+=((ColumnBase)lstColumns[iColumnPointer]).ColumnWidth;
			}

			// Only gutters between columns are counted; widths 30 and 40 with margin 5 and gutter
			// 2 give 77.
			iWidth+=(iGutter * (lstColumns.Count-1));

			return iWidth;
		}

		public int GetColumnFromX(int iX, int iLeftMargin, int iGutter)
		{
			int iXCurrent = iLeftMargin;
			int iColumn = -1;

			// Stops at the first column whose right edge plus gutter reaches iX; margin 5, widths
			// 30 and 40, gutter 2 puts X 50 in column 1 (edges 37, then 79).
			while(iXCurrent < iX && iColumn+1 < lstColumns.Count)
			{
				//Find this column width.
				iColumn++;
				iXCurrent+=((ColumnBase)lstColumns[iColumn]).ColumnWidth + iGutter;
			}

			// An X past the last column returns -1, and an X at or left of the margin also stays
			// -1.
			if(iXCurrent < iX)
			{
				iColumn=-1;
			}

			return iColumn;
		}

		public int GetXFromColumn(int iColumnPointer, int iLeftMargin, int iGutter)
		{
			int iX = iLeftMargin;

			for(int iColumn=0; iColumn < iColumnPointer; iColumn++)
			{
				iX += ((ColumnBase)lstColumns[iColumn]).ColumnWidth + iGutter;
			}

			return iX;
		}

		/// <summary>Convert this group of columns and the passed list into a
		///  WinCE style TableView.
		/// Actually modifies the passed ListView, requires a List with matching
		///  columns as this object.
		///</summary>
		public void PopulateListView(List list, ListView listView)
		{
			ListView.ListViewItemCollection lvItems = listView.Items;

			// Updating between BeginUpdate and EndUpdate keeps the list from redrawing as each row
			// is added.
			listView.BeginUpdate();
			lvItems.Clear();

			for (int i_row = 0; i_row < list.Count; i_row++)
			{
				Row rowCurrent = list[i_row];
				ListViewItem lvItem = new ListViewItem();

				// Needs at least one column; the first column fills the item text and the others
				// become subitems in column order.
				lvItem.Text = ((ColumnBase)lstColumns[0]).RetrieveExternal(list, i_row, rowCurrent); 

				ListViewItem.ListViewSubItemCollection subItems = lvItem.SubItems;

				for(int iColumnPointer=1; iColumnPointer < lstColumns.Count; iColumnPointer++)
				{
					subItems.Add((((ColumnBase)lstColumns[iColumnPointer]).RetrieveExternal(list, i_row, rowCurrent)));
				}

				lvItems.Add(lvItem);
			}

			listView.EndUpdate();
		}
	}
}
