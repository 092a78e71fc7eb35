/*
 * A custom-painted combo box that draws its text, an overflow marker and a drop-down button, and
 * shows a ListBoxExt on the top-level form, pinned below or above itself or left floating. The
 * list box and a PanelLocker are created in the constructor but are parented to the form only once
 * TopLevelControl exists, via ParentListBox from OnHandleCreated, OnParentChanged or PlaceListBox.
 * DisplayListBox refreshes the list's bounds, rows and selection only when ListBoxCurrent is
 * false. Setters clear that flag while the list is hidden, or reposition at once while it is
 * shown. Mouse input on the combo box is forwarded to the list so a press on the button can be
 * dragged onto a row, and activating a row copies one cell into Text, raises ItemActivated and
 * hides the list.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls {
	public class ComboBoxExt : Control {
		private const ComboBoxOverflowStyle ComboBoxOverflowStyleDefault = ComboBoxOverflowStyle.Ellipsis;
		private const ComboBoxListHPlacement ListBoxHPlacementDefault = ComboBoxListHPlacement.PinBoth;
		private const ComboBoxListVPlacement ListBoxVPlacementDefault = ComboBoxListVPlacement.PinBelow;

		//control stuff
		private SolidBrush BrushButtonPushed = new SolidBrush(Color.Black);
		private ComboBoxOverflowStyle m_ComboBoxOverflowStyle = ComboBoxOverflowStyle.Ellipsis;
		private SolidBrush BrushText = new SolidBrush(Color.Black);
		private SolidBrush BrushBack = new SolidBrush(Color.White);
		private Pen PenBorder = new Pen(Color.Black);
		private string m_Desc = "";
		/// <summary>
		/// Width in pixels of the drop-down button; OnPaint copies it into iLookupWidthActual on
		/// every paint.
		/// </summary>
		protected int iLookupWidth = 16;
		/// <summary>
		/// Set by OnPaint: 0 when the text fits or the style is Truncate, otherwise the ellipsis
		/// bitmap's width or 15; GetInEllipsis hit-tests against the value from the last paint.
		/// </summary>
		protected int iEllipsisWidth;
		protected int iLookupWidthActual;
		private bool m_AutoSizeHeight = true;

		/// <summary>
		/// Index into a Table.Row of the cell whose value becomes Text when a row is selected or
		/// activated.
		/// </summary>
		private int m_TextColumnPointer;

		//list stuff
		private Table.List m_List;
		private int m_ListBoxWidth = 100;
		private int m_ListBoxHeight = 60;
		private ComboBoxListHPlacement m_ListBoxHPlacement;
		private ComboBoxListVPlacement m_ListBoxVPlacement;
		private int m_ListBoxX;
		private int m_ListBoxY;

		//essential vars
		protected int MouseListBoxState;
		/// <summary>
		/// -1 means no recorded press; OnClick drops clicks while this is 0 or more.
		/// </summary>
		protected int MouseDownX = -1;
		protected int MouseUpX = -1;
		protected int m_SelectedRow = 1;

		protected ListBoxExt ListDropDown;
		protected PanelLocker PanelLocker;

		protected bool ListDropDownParented = false;
		/// <summary>
		/// True when the drop-down's bounds, rows and selection match this control's settings;
		/// while it is false, DisplayListBox runs UpdateListBox before showing.
		/// </summary>
		protected bool ListBoxCurrent = false;
		protected bool ListBoxVisible = false;

		public event System.EventHandler ItemActivated;

		public ComboBoxExt() : base() {
			CreateListBox();
		}

		protected override void Dispose(bool bDisposing) {
			if(bDisposing) {
				// The drop-down and locker are parented to the form, not to this control, so the
				// base Dispose does not reach them through Controls.
				DisposeListBox();
				BrushButtonPushed.Dispose();
				BrushBack.Dispose();
				BrushText.Dispose();
				PenBorder.Dispose();
			}
			base.Dispose(bDisposing);
		}

		// The list's font setter creates the list's window, so it waits until the form has one;
		// a window made earlier stays off the form on Mono.
		protected override void OnHandleCreated(System.EventArgs e) {
			base.OnHandleCreated(e);
			ParentListBox();
			ListDropDown.Font = new Font("Tahoma", 9, FontStyle.Regular);
		}

		protected override void OnParentChanged(System.EventArgs e) {
			// A new parent may make TopLevelControl available; ParentListBox does nothing until
			// then and acts only once.
			ParentListBox();
			base.OnParentChanged(e);
		}

		public override string Text {
			set { 
				base.Text = value;
				Invalidate();
			}
			get { 
				return base.Text; 
			}
		}

		public ComboBoxOverflowStyle ComboBoxOverflowStyle {
			set { 
				m_ComboBoxOverflowStyle = value; 
				Invalidate(); 
			}
			get { return m_ComboBoxOverflowStyle; }
		}

		public bool ShouldSerializeComboBoxOverflowStyle() {
			return (m_ComboBoxOverflowStyle != ComboBoxOverflowStyleDefault);
		}

		public void ResetComboBoxOverflowStyle() {
			ComboBoxOverflowStyle = ComboBoxOverflowStyleDefault;
		}

		public override Color ForeColor {
			set {
				// With Color.Empty, the base property resolves the ambient color, so the brush is
				// set after assignment to pick up that resolved value.
				if (value == System.Drawing.Color.Empty) {
					base.ForeColor = value;
					BrushText.Color = base.ForeColor;
				} else {
					BrushText.Color = value;
					base.ForeColor = value;
				}
			}
			get {
				if (BrushText.Color == Color.Empty) { return base.ForeColor; }
				return BrushText.Color;
			}
		}

		public override Color BackColor {
			// Kept only in the brush, which OnPaint uses for the background and the unpushed
			// button; there is no Invalidate here.
			set { BrushBack.Color = value; }
			get { return BrushBack.Color; }
		}

		public Color BorderColor {
			set {
				PenBorder.Color = value;
				Invalidate();
			}
			get { return PenBorder.Color; }
		}

		public string Desc {
			get { return m_Desc; }
			set { m_Desc = value; }
		}

		public int TextColumnPointer {
			set { m_TextColumnPointer = value; }
			get { return m_TextColumnPointer; }
		}

		public bool AutoSizeHeight {
			get { return m_AutoSizeHeight; }
			set { m_AutoSizeHeight = value; }
		}

		public Table.Columns Columns {
			set {
				// The columns get the locker before the list receives them.
				value.SetPanelLocker(PanelLocker);
				ListDropDown.Columns = value;
			}
			get { return ListDropDown.Columns; }
		}

		public bool ShouldSerializeColumns() {
			return false;
		}

		public Table.List List {
			set {
				m_List = value;
				// While shown, the list takes the rows at once and is re-autosized; while hidden,
				// the update waits for DisplayListBox.
				if (ListBoxVisible) {
					ListDropDown.List = value;
					if (m_AutoSizeHeight) { AutoSetHeight(); }
				} else {
					ListBoxCurrent = false;
				}
			}
			get { return m_List; }
		}

		public bool ShouldSerializeList() {
			return false;
		}

		public ComboBoxListHPlacement ListBoxHPlacement {
			set {
				m_ListBoxHPlacement = value;
				if (ListBoxVisible) {
					PlaceListBox(true);
				} else {
					ListBoxCurrent = false;
				}
			}
			get { return m_ListBoxHPlacement; }
		}

		public bool ShouldSerializeListBoxHPlacement() {
			return (m_ListBoxHPlacement != ListBoxHPlacementDefault);
		}

		public void ResetListBoxHPlacement() {
			this.ListBoxHPlacement = ListBoxHPlacementDefault;
		}

		public ComboBoxListVPlacement ListBoxVPlacement {
			set {
				m_ListBoxVPlacement = value;
				if (ListBoxVisible) {
					PlaceListBox(false);
				} else {
					ListBoxCurrent = false;
				}
			}
			get { return m_ListBoxVPlacement; }
		}

		public bool ShouldSerializeListBoxVPlacement() {
			return (m_ListBoxVPlacement != ListBoxVPlacementDefault);
		}

		public void ResetListBoxVPlacement() {
			ListBoxVPlacement = ListBoxVPlacementDefault;
		}

		public int ListBoxX {
			// Ignored for PinBoth and PinLeft, whose X follows the control. It is stored for
			// PinRight and other styles, but PlaceListBox also recomputes X for PinRight.
			set {
				switch (m_ListBoxHPlacement) {
					case ComboBoxListHPlacement.PinBoth:
						break;
					case ComboBoxListHPlacement.PinLeft:
						break;
					case ComboBoxListHPlacement.PinRight:
					default:
						m_ListBoxX = value;
						if (ListBoxVisible) {
							PlaceListBox(true);
						} else {
							ListBoxCurrent = false;
						}
						break;
				}
			}
			get { return m_ListBoxX; }
		}

		public int ListBoxWidth {
			set {
				// PinBoth makes the width equal the control's width, so a set value is ignored
				// there.
				switch (m_ListBoxHPlacement) {
					case ComboBoxListHPlacement.PinBoth:
						break;
					default:
						m_ListBoxWidth = value;
						if (ListBoxVisible) {
							PlaceListBox(true);
						} else {
							ListBoxCurrent = false;
						}
						break;
				}
			}
			get { return m_ListBoxWidth; }
		}

		public int ListBoxY {
			set {
				// Only Float keeps a set Y; pinned styles compute Y in PlaceListBox.
				switch (m_ListBoxVPlacement) {
					case ComboBoxListVPlacement.Float:
						m_ListBoxY = value;
						if (ListBoxVisible) {
							PlaceListBox(false);
						} else {
							ListBoxCurrent = false;
						}
						break;
				}
			}
			get { return m_ListBoxY; }
		}

		public int ListBoxHeight {
			set {
				m_ListBoxHeight = value;
				if (ListBoxVisible) {
					// Passing true keeps PlaceListBox from calling AutoSetHeight, which itself
					// sets this property.
					PlaceListBox(true);
				} else {
					ListBoxCurrent = false;
				}
			}
			get { return m_ListBoxHeight; }
		}

		public int ListBoxMinimumRowHeight {
			set { ListDropDown.MinimumRowHeight = value; }
			get { return ListDropDown.MinimumRowHeight; }
		}

		/// <summary>
		/// OnPaint fills the whole client area itself, so no separate background is drawn.
		/// </summary>
		protected override void OnPaintBackground(System.Windows.Forms.PaintEventArgs e) {
		}

		protected override void OnPaint(PaintEventArgs pe) {
			base.OnPaint(pe);
			Graphics g = pe.Graphics;

			SolidBrush BrushT = BrushText;
			SolidBrush BrushB = BrushBack;
			Pen P = PenBorder;
			SolidBrush BrushBtn;
			Bitmap ImgLoadup;
			
			// An open list draws the button in its pushed look.
			if (ListBoxVisible) {
				ImgLoadup = Helper.BmpLookupPushed;
				BrushBtn = BrushButtonPushed;
			} else {
				ImgLoadup = Helper.BmpLookupUp;
				BrushBtn = BrushBack;
			}

			iLookupWidthActual = iLookupWidth;

			//border
			g.FillRectangle(BrushB, 0, 0, Width, Height);
			g.DrawRectangle(P, 0, 0, Width - 1, Height - 1);

			iEllipsisWidth = 0;

			// Text area inset by 2 on each side and excluding the button; e.g. Width 120 with a
			// 16-pixel button gives width 100.
			Rectangle R1 = new Rectangle(2, 2, Width - 4 - iLookupWidthActual, Height - 4);
			SizeF SF = g.MeasureString(Text, Font);

			// Centers the text vertically; e.g. area height 16 with text 14 high gives Y = 3.
			// Taller text pushes Y above 2, so the clip R2 clamps its top to 2.
			R1.Y = R1.Y + (int)(R1.Height - SF.Height) / 2;
			Rectangle R2 = new Rectangle(R1.X, (R1.Y < 2) ? 2 : R1.Y, R1.Width, R1.Height);

			g.Clip = new Region(R2);
			g.DrawString(Text, Font, BrushT, R1.X, R1.Y);

			g.Clip = new Region(new Rectangle(0, 0, Width, Height));

			//if text doesn't fit, we need to show more or level
			if (R1.Width < SF.Width && m_ComboBoxOverflowStyle != ComboBoxOverflowStyle.Truncate) {
				if (Helper.BmpEllipsis == null) {
					//this should never really happen. If it does, use this
					iEllipsisWidth = 15;
					R1.X = Width - iEllipsisWidth - iLookupWidthActual;
					R1.Y = 1;
					R1.Width = iEllipsisWidth;
					R1.Height = Height - 2;
					SolidBrush BrushError = new SolidBrush(Color.FromArgb(255, 0, 0));
					g.FillRectangle(BrushError, R1);
					BrushError.Dispose();
				} else {
					iEllipsisWidth = Helper.BmpEllipsis.Width;
					R1.X = Width - iEllipsisWidth - iLookupWidthActual;
					R1.Y = 1;
					R1.Width = iEllipsisWidth;
					R1.Height = Height - 2;
					g.FillRectangle(BrushB, R1);

					// Bottom-aligns the bitmap one pixel above the filled block's lower edge.
					R1.Y += R1.Height - Helper.BmpEllipsis.Height - 1;
					R1.Height = Helper.BmpEllipsis.Height;
					g.DrawImage(Helper.BmpEllipsis, R1, 0, 0, R1.Width, R1.Height, GraphicsUnit.Pixel, Helper.TransparentImageAttr);
				}
			}

			if (iLookupWidthActual > 0) {
				//loadup button
				R1 = new Rectangle(Width - iLookupWidthActual, 1, iLookupWidthActual - 1, Height - 2);
				g.FillRectangle(BrushBtn, R1);

				// The 8x4 arrow image sits 12 pixels from the right edge, centered vertically.
				R1 = new Rectangle(Width - 12, Height / 2 - 2, 8, 4);
				if (ImgLoadup != null) {
					g.DrawImage(ImgLoadup, R1, 0, 0, R1.Width, R1.Height, GraphicsUnit.Pixel, Helper.TransparentImageAttr);
				}
			}
		}

		protected override void OnResize(EventArgs e) {
			// Layout depends only on Width and Height at paint time, so a resize just repaints.
			Invalidate();
		}

		protected override void OnMouseDown(MouseEventArgs e) {
			base.OnMouseDown(e);

			if (e.Button != MouseButtons.Left) { return; }
			// When the top-level FormExt's OnLeaveCurrentControl returns true, the press is
			// ignored and MouseDownX is not recorded.
			if (TopLevelControl is FormExt && ((FormExt)TopLevelControl).OnLeaveCurrentControl()) { return; }
			
			MouseDownX = e.X;
			if (ListBoxVisible) { //if list box is visible, eveything inside the combobox acts just like it's the loadup button
				MouseListBoxState = 0;
			} else if (GetInEllipsis(e.X)) {
				MouseListBoxState = 1;
			} else {
				MouseListBoxState = 0;
			}

			// The list toggles on press, not on click, so the user can hold the button and drag
			// straight onto a row of the list that just opened.
			if (MouseListBoxState == 0) { //loadup button pushed
				ToggleListBoxVisible();
			}
		}

		protected override void OnMouseUp(MouseEventArgs e) {
			base.OnMouseUp(e);
			if (e.Button != MouseButtons.Left) { return; }

			// The release is translated into the list's coordinates so the row under the pointer
			// gets it.
			if (ListBoxVisible && MouseListBoxState == 2) {
				Point P = ListDropDown.PointToClient(this.PointToScreen(new Point(e.X, e.Y)));
				MouseEventArgs MEA = new MouseEventArgs(e.Button, 0, P.X, P.Y, 0);
				ListDropDown.PanelData_MouseUp(this, MEA);
			} else {
				// Any other release inside the control counts as a click; MouseUpX lets
				// PerformOnClick test whether it hit the ellipsis.
				if (this.ClientRectangle.Contains(e.X, e.Y)) {
					MouseUpX = e.X;
					PerformOnClick(e);
				}
			}
			MouseDownX = -1;
			MouseUpX = -1;
		}

		protected override void OnMouseMove(MouseEventArgs e) {
			base.OnMouseMove(e);
			if (e.Button != MouseButtons.Left) { return; }
			
			if (!ListBoxVisible) { return; }
			if (MouseListBoxState == 1) { return; } //clicked on ellipsis. Nothing else should be going on here.

			Point P = ListDropDown.PointToClient(this.PointToScreen(new Point(e.X, e.Y)));
			MouseEventArgs MEA = new MouseEventArgs(e.Button, 0, P.X, P.Y, 0);

			// Crossing into the list's data area switches to state 2 and sends a synthetic mouse
			// down, so later moves and the release act as a drag inside the list.
			if (MouseListBoxState == 0) {
				if (ListDropDown.PanelData_ContainsPoint(P)) { //dragged into listbox
					MouseListBoxState = 2;
					ListDropDown.PanelData_MouseDown(this, MEA);
				}
			} else if (MouseListBoxState == 2) {
				ListDropDown.PanelData_MouseMove(this, MEA);
			}
		}

		protected override void OnClick(EventArgs e) {
			// OnMouseUp runs PerformOnClick for left releases, so a click arriving while a press
			// is recorded is dropped here.
			if (MouseDownX >= 0) { //we don't want the default behavior. We are dragging inside the control.
				MouseDownX = -1; //reset it and be done
				return;
			}

			PerformOnClick(e);
		}

		protected void PerformOnClick(EventArgs e) {
			// From OnClick, MouseUpX is -1, so GetInEllipsis is false and no message box is shown.
			bool B = GetInEllipsis(MouseUpX);

			if (B) {
				string Title = Desc;
				if (Title == "") { Title = "Expanded View"; }
				MessageBox.Show(Text, Title);
			}
			this.Focus();
			base.OnClick(e);
		}

		/// <summary>
		/// E.g. Width 120, ellipsis 15, button 16: true for x from 89 to 104.
		/// </summary>
		protected bool GetInEllipsis(int iX) {
			//return true if mouse is in ellipsis and we are doing ellipsis stuffs
			if (iX < 0) { return false; }
			if (iEllipsisWidth < 0) { return false; }

			if (iX < Width - iEllipsisWidth - iLookupWidthActual) { return false; }
			if (iLookupWidthActual > 0) { //prevent fall through
				if (iX > Width - iLookupWidthActual) { return false; }
			}
			return true;
		}

		/// <summary>
		/// Height is the row count times the default row height plus 2, capped by the form space on
		/// the pinned side; Float sizes are left alone.
		/// </summary>
		public void AutoSetHeight() {
			if (List == null) { return; }
			if (List.Count <= 0) { return; }
			if (m_ListBoxVPlacement == ComboBoxListVPlacement.Float) { return; }

			// E.g. 10 rows of 18 pixels give 182; with PinBelow, a form 300 high and the control
			// at Y 100 with height 20, the cap is 180.
			int iHeight = (ListDropDown.DefaultRowSize.Height * List.Count) + 2;

			Point P = ListDropDown.Parent.PointToClient(this.PointToScreen(new Point(0, 0)));

			int iHeightMax;
			int iParentHeight = ListDropDown.Parent.Height;
			switch (m_ListBoxVPlacement) {
				case ComboBoxListVPlacement.PinBelow:
					iHeightMax = iParentHeight - (P.Y + Height);
					break;
				case ComboBoxListVPlacement.PinAbove:
					iHeightMax = P.Y;
					break;
				default:
					iHeightMax = iParentHeight - P.Y;
					break;
			}
			if (iHeight > iHeightMax) { iHeight = iHeightMax; }
			ListBoxHeight = iHeight;
		}

		/// <summary>
		/// An empty string is shown when there is no list, the row lookup returns null or the cell
		/// is null.
		/// </summary>
		public int SelectedRow {
			set {
				m_SelectedRow = value;

				Table.Row R = null;
				if (m_List != null) {
					R = m_List[m_SelectedRow];
				}

				Object O = null;
				if (R != null) {
					O = R[TextColumnPointer];
				}
				if (O == null) {
					Text = "";
				} else {
					Text = O.ToString();
				}

				//if listbox is visible, update it
				if (ListBoxCurrent) {
					ListDropDown.SelectedRow = m_SelectedRow;
				}

			}
			get { return m_SelectedRow; }
		}


		private void CreateListBox() {
			ListDropDown = new ListBoxExt();
			ListDropDown.Visible = false;
			// One click on a row raises ItemActivated.
			ListDropDown.SingleClickActivation = true;

			ListDropDown.ItemActivated += new EventHandler(ListDropDown_ItemActivated);

			PanelLocker = new PanelLocker();
			// A press on the locker closes the list.
			PanelLocker.MouseDown += new MouseEventHandler(PanelLocker_MouseDown);
		}

		private void DisposeListBox() {
			ListDropDown.Dispose();
			ListDropDown = null;
			PanelLocker.Dispose();
			PanelLocker = null;
		}

		private void ParentListBox() {
			if (TopLevelControl == null) { return; }
			if (ListDropDownParented) { return; }
			ListDropDownParented = true;
			// The list lives on the form so it can extend past the control's own container.
			Form F = ((Form)TopLevelControl);
			ListDropDown.Parent = F;
			PanelLocker.SetParent(F);
		}

		public void ToggleListBoxVisible() {
			if (ListBoxVisible) {
				HideListBox();
			} else {
				DisplayListBox();
			}
		}

		//Note: this is a state thing. Let external sources set the actual listbox
		//stuff around
		protected void HideListBox() {
			ListBoxVisible = false;
			ListDropDown.Visible = false;
			PanelLocker.Unlock();

			// Focus returns from the list to the combo box.
			this.Focus();
			this.Invalidate();
		}

		protected void DisplayListBox() {
			ListBoxVisible = true;
			// Invalidate and Update repaint the button pushed before any slower list refresh.
			this.Invalidate();
			this.Update();

			//clean up
			if (!ListBoxCurrent) {
				UpdateListBox();
			}

			//display listbox
			PanelLocker.BringToFront();
			PanelLocker.Lock();
			ListDropDown.BringToFront();
			ListDropDown.Visible = true;
			ListDropDown.Focus();
		}

		protected void UpdateListBox() {
			//now place where it belongs
			PlaceListBox(false);

			//set list
			ListDropDown.List = m_List;
			ListDropDown.SelectedRow = m_SelectedRow;

			ListBoxCurrent = true;
		}

		protected void PlaceListBox(bool blnSuppressAutoSize) {
			ParentListBox();

			// The control's origin in form coordinates, which the list's Bounds use.
			Point P = ListDropDown.Parent.PointToClient(this.PointToScreen(new Point(0, 0)));

			//horizontal placement
			switch (m_ListBoxHPlacement) {
				case ComboBoxListHPlacement.PinLeft:
					m_ListBoxX = P.X;
					break;
				case ComboBoxListHPlacement.PinRight:
					// E.g. P.X 50, Width 120, list width 200 gives X = -30, so the list extends to
					// the left.
					m_ListBoxX = P.X + Width - m_ListBoxWidth;
					break;
				case ComboBoxListHPlacement.PinBoth:
					m_ListBoxX = P.X;
					m_ListBoxWidth = Width;
					break;
			}

			//vertical size
			if (!blnSuppressAutoSize) {
				// Height is settled before vertical placement because PinAbove subtracts it.
				if (m_AutoSizeHeight) { AutoSetHeight(); }
			}

			//vertical placement
			switch (m_ListBoxVPlacement) {
				case ComboBoxListVPlacement.PinBelow:
					// The list overlaps the control's bottom border by one pixel; PinAbove
					// overlaps the top border the same way.
					m_ListBoxY = P.Y + Height - 1;
					break;
				case ComboBoxListVPlacement.PinAbove:
					m_ListBoxY = P.Y - m_ListBoxHeight + 1;
					break;
                default:
                    break;
			}
			
			ListDropDown.Bounds = new Rectangle(m_ListBoxX, m_ListBoxY, m_ListBoxWidth, m_ListBoxHeight);
		}

		private void ListDropDown_ItemActivated(object sender, EventArgs e) {
			ItemEventArgs IEA = (ItemEventArgs)e;
			// The field is set directly, so the list's own selection is not pushed back.
			m_SelectedRow = IEA.iRowPointer;

			Table.Row R = m_List[m_SelectedRow];
			Object O = R[TextColumnPointer];
			if (O == null) {
				Text = "";
			} else {
				Text = O.ToString();
			}

			// Listeners run before the list hides; TopLevelControl.Update then repaints the area
			// the list covered.
			OnItemActivated(IEA);
			HideListBox();
			TopLevelControl.Update();
		}

		protected virtual void OnItemActivated(ItemEventArgs e) {
			if (ItemActivated != null) {
				ItemActivated(this, e);
			}
		}

		private void PanelLocker_MouseDown(object sender, MouseEventArgs e) {
			HideListBox();
		}

	}
}
