/*
 * Implements an owner-drawn list control for Windows CE forms that paints rows of table data and
 * handles scrolling, selection, taps and keys. Shared state lives in a ListControlData object: row
 * bottoms in data coordinates, sizes, brushes and the most recently painted bitmap. A
 * ViewScreenPainter paints the visible rows into an off-screen bitmap, copying in the overlapping
 * part of the previous bitmap after a scroll, then swaps it into ListControlData and calls the
 * control's AfterPaint to lay out scroll bars and highlights. Each selected row gets a
 * RowHighlighter with its own highlighted bitmap, which the inner panel draws over the list
 * bitmap. Row heights start as estimates from the default row size and are corrected as rows are
 * painted, so positions of later rows can shift.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;

using Microsoft.WindowsCE.Forms;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace RENBEBEX.Classes
{
	namespace Controls
	{
		/// <SUMMARY>
		/// A listbox replacement definable through code.  Used for menus. (ListBoxExt)
		/// </SUMMARY>
		public class ListBoxExt : System.Windows.Forms.Control, ILostFocusSuppressor
		{
            #region Private Type Definitions
            /// <summary>
            /// Selects what the inner panel paints: Blank fills the background, Helper draws
            /// HelperText inside the margins, and List shows the painted row bitmap with the
            /// highlights over it.
            /// </summary>
            internal enum PainterTypes
            {
                Blank,
                Helper,
                List
            };
            #endregion

            #region ListControlData Class
            /// <SUMMARY>A class for holding basic data shared between classes/threads.  This is not thread safe internally, so the control is responsible for managing contention.</SUMMARY>
		    class ListControlData
		    {
                //painting
                public ListBoxExt.PainterTypes      PainterType = PainterTypes.Blank;
                /// <summary>
                /// Text drawn when PainterType is Helper; DisplayHelperText sets it together with
                /// the mode.
                /// </summary>
                public string                       HelperText = null;

                //list
                public RENBEBEX.Classes.Table.List       List = null;
                /// <summary>
                /// Row count copied from List.Count when a list is set or appended; the forward
                /// paint loop stops at this count, and OnNewContents resets it to zero outside list
                /// mode.
                /// </summary>
                public int                          iNumRows = 0;

                //columns
                public ListBoxExt                   control;
                /// <summary>
                /// When true, a single tap on a selectable row raises ItemActivated; otherwise the
                /// row must already be selected when the tap begins.
                /// </summary>
                public bool                         SingleClickActivation = false;
                /// <summary>
                /// List-wide columns, used for any row whose own Columns is null and as the source
                /// of the row width in CalculateRowSize.
                /// </summary>
                public RENBEBEX.Classes.Table.Columns    Columns = null;
                
                //sizing
                public Size                         ControlSize = new Size(0, 0);
                /// <summary>
                /// Single clears the other highlights before selecting, None ignores selection
                /// requests, and any other value lets highlights accumulate.
                /// </summary>
                public ListBoxSelectTypes           SelectType = ListBoxSelectTypes.Single;
                public System.Windows.Forms.BorderStyle BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
                /// <summary>
                /// Scroll bar thicknesses in pixels; when a bar is needed, CalculateViewSize takes
                /// them off the view less the border width they overlap.
                /// </summary>
                public int                          HScrollHeight = 16;
                public int                          VScrollWidth = 16;

                //colors
                public SolidBrush                   BrushFore = new SolidBrush(Color.Black);
                /// <summary>
                /// Background for odd-numbered rows, so rows alternate with BrushBack; row 0 uses
                /// BrushBack.
                /// </summary>
                public SolidBrush                   BrushBackAlt = new SolidBrush(Color.Gainsboro);
                public SolidBrush                   BrushBack = new SolidBrush(Color.White);
                /// <summary>
                /// Colors RowHighlighter uses when painting a selected row's bitmap.
                /// </summary>
                public SolidBrush                   BrushHighlightBack = new SolidBrush(Color.Blue);
                public SolidBrush                   BrushHighlightFore = new SolidBrush(Color.White);

                //font
                public int                          DefaultFontHeight = 14;

                //margins [to / below control border] (for View Data)
                public int                          MinimumRowHeight = 0;
                /// <summary>
                /// MarginTop is added only above row 0 and MarginBottom only below the last row;
                /// MarginLeft and MarginRight pad the row width, and MarginLeft is also the x where
                /// column drawing starts.
                /// </summary>
                public int                          MarginTop = 0;
                public int                          MarginBottom = 1;
                public int                          MarginLeft = 2;
                public int                          MarginRight = 2;

                //cell padding (for Row Data)
                public int                          CellPadTop = 0;
                /// <summary>
                /// CellPadTop and CellPadBottom pad every other row edge; Gutter is passed with the
                /// margins to the column width and hit-test code.
                /// </summary>
                public int                          CellPadBottom = 1;
                public int                          Gutter = 4;

                //row data
                public Size                         RowSize = new Size(0,0);
                /// <summary>
                /// Guards iARowY, bARowHeightVerified and iLastYRow in the row-position methods and
                /// the painter's updates; C# locks are reentrant, so DetermineViewScreenGeometry
                /// can call GetRowFromY while already holding it.
                /// </summary>
                public object                       RowHeightLock = new object();
                /// <summary>
                /// Bottom edge of each row in data coordinates (pixels from the top of the whole
                /// list), indexed by row; the top of row i is iARowY[i-1], or 0 for row 0. Only
                /// entries up to iLastYRow are meaningful. Example: three 15-pixel rows give 15,
                /// 30, 45.
                /// </summary>
                public int[]                        iARowY = null;
                /// <summary>
                /// True once a row's bottom came from an actual paint rather than an estimate built
                /// from RowSize.Height.
                /// </summary>
                public bool[]                       bARowHeightVerified = null;
                /// <summary>
                /// Highest row whose entry in iARowY has been computed, or -1 when none;
                /// GetRowFromY and GetYFromRow extend it with estimates and the painter extends it
                /// with measured values.
                /// </summary>
                public int                          iLastYRow = -1;

                //data to be displayed
                public Size                         DataSize = new Size(0, 0);
                /// <summary>
                /// ViewRect is the visible data area in panel coordinates: the control size minus
                /// borders and any scroll bars. DataRect has the same size; its X is the horizontal
                /// scroll offset and its Y is the current scroll position's offset inside the
                /// bitmap, and it is the source rectangle when the panel copies the bitmap to the
                /// screen.
                /// </summary>
                public System.Drawing.Rectangle             ViewRect = new System.Drawing.Rectangle(0, 0, 0, 0);
                public System.Drawing.Rectangle             DataRect = new System.Drawing.Rectangle(0, 0, 0, 0);

                //conditional painting
                public int                          iStartYBmp = 0;
                /// <summary>
                /// Together with iStartYBmp just above, which is the data Y at the bitmap's top
                /// edge, these record the band of the bitmap holding painted rows and the first and
                /// last rows in it; VerifyBmp reads them to decide what the next paint can reuse.
                /// </summary>
                public int                          iYBmpDrawnStart = 0;
                public int                          iYBmpDrawnEnd = 0;
                public int                          iFirstRowDrawn = -1;
                public int                          iLastRowDrawn = -1;

                //bitmaps
                public bool                         bUseHScroll = false;
                /// <summary>
                /// Set by CalculateViewSize; they decide which bars SetScrollControls shows and how
                /// much the painter takes off the control size.
                /// </summary>
                public bool                         bUseVScroll = false;
                /// <summary>
                /// Bitmap and Graphics of the most recently finished paint; the painter swaps its
                /// own pair in here in AfterPaint, and the panel draws from it.
                /// </summary>
                public Bitmap                       bmp     = null;
                public Graphics                     Graphics = null;
                /// <summary>
                /// Current vertical scroll position in data coordinates, that is, the data Y shown
                /// at the top of the view.
                /// </summary>
                public int                          iStartYActual = 0;

                //loading for lists with more contents than user has retrieved
                public int                          TriggerRow = -1;
                /// <summary>
                /// With TriggerRow above: once a paint draws TriggerRow or a later row, the
                /// control's AfterPaint calls ListRequestor once and clears it.
                /// </summary>
                public System.EventHandler          ListRequestor = null;

                /// <summary>
                /// Keeps a back reference so the painter can call the control's AfterPaint when a
                /// paint finishes.
                /// </summary>
                public ListControlData(ListBoxExt control)
			    {
                    this.control = control;
			    }

                /// <summary>
                /// Releases the bitmap and brushes and nulls them, so the color properties cannot
                /// be read after this; the control's Dispose therefore runs the base first.
                /// </summary>
                public void Dispose()
                {
                    this.DisposeBmp();
                    this.control = null;
                    this.List = null;
                    this.Columns = null;
                    this.iARowY = null;
                    this.bARowHeightVerified = null;
                    if (this.BrushHighlightBack != null)
                    {
                        this.BrushHighlightBack.Dispose(); this.BrushHighlightBack = null;
                    }
                    if (this.BrushHighlightFore != null)
                    {
                        this.BrushHighlightFore.Dispose(); this.BrushHighlightFore = null;
                    }
                    if (this.BrushFore != null)
                    {
                        this.BrushFore.Dispose(); this.BrushFore = null;
                    }
                    if (this.BrushBack != null)
                    {
                        this.BrushBack.Dispose(); this.BrushBack = null;
                    }
                    if (this.BrushBackAlt != null)
                    {
                        this.BrushBackAlt.Dispose(); this.BrushBackAlt = null;
                    }
                }

                /// <summary>
                /// Disposes the Graphics before the Bitmap it draws on and nulls both, so the
                /// painter treats the shared bitmap as absent and paints without reuse.
                /// </summary>
                public void DisposeBmp()
			    {
				    if (this.Graphics != null)
				    {
					    this.Graphics.Dispose(); this.Graphics = null;
				    }
				    if (this.bmp != null)
				    {
					    this.bmp.Dispose(); this.bmp = null;
				    }
			    }

                #region Sizing and Conversion
                /// <summary>
                /// Content height of a row: the larger of MinimumRowHeight and the measured font
                /// height. Example: font 14 with a minimum of 20 gives 20.
                /// </summary>
                public int DefaultRowHeight
			    {
				    get
				    {
					    if (this.MinimumRowHeight > this.DefaultFontHeight)
					    {
						    return this.MinimumRowHeight;
					    }
					    else
					    {
						    return this.DefaultFontHeight;
					    }
				    }
			    }

                /// <summary>
                /// Estimated full row size used for every row not yet painted. Height adds the cell
                /// padding: with the defaults 14 + 0 + 1 = 15. Width comes from the columns plus
                /// both margins and the gutter, so Columns must be set before this is called.
                /// </summary>
                public void CalculateRowSize()
			    {
				    this.RowSize.Height = this.DefaultRowHeight + this.CellPadTop + this.CellPadBottom;
                    this.RowSize.Width = this.Columns.CalculateRowWidth(this.MarginLeft + this.MarginRight, this.Gutter);
			    }

                /// <summary>
                /// Recomputes ViewRect from ControlSize and decides the scroll bars from DataSize.
                /// Bars are only considered in list mode with both columns and a list; otherwise
                /// both are turned off.
                /// </summary>
                public void CalculateViewSize()
                {
                    int iBorderWidth;

                    this.ViewRect.Width  = this.ControlSize.Width;
                    this.ViewRect.Height = this.ControlSize.Height;

                    //deduct the control's borders from the width/height
                    iBorderWidth = this.GetBorderWidth();
                    // Both edges of the border come off each dimension. Example: a 200x100 control
                    // with FixedSingle (1 pixel per edge) gives a 198x98 view.
                    this.ViewRect.Width  -= (iBorderWidth * 2);
                    this.ViewRect.Height -= (iBorderWidth * 2);

                    if (this.Columns != null && this.List != null && this.PainterType == ListBoxExt.PainterTypes.List)
                    {
                        int iAvailableWidth;
                        iAvailableWidth = this.ViewRect.Width;
                        // A vertical bar is assumed first when the data is taller than the view,
                        // because it narrows the width and so can force a horizontal bar. The bar
                        // overlaps the border, so only VScrollWidth minus the border width is
                        // taken. Example: 198 - (16 - 1) = 183 pixels available.
                        if (this.DataSize.Height > this.ViewRect.Height)
                        {   //we know we have a vertical scroll-bar, assume it
                            iAvailableWidth -= (this.VScrollWidth - iBorderWidth);
                        }

                        // Example continued: data 190 wide does not fit in 183, so the horizontal
                        // bar is used and the view height drops by 16 - 1 to 83.
                        if (this.DataSize.Width > iAvailableWidth)
                        {   //we need an hscroll!
                            this.ViewRect.Height -= (this.HScrollHeight - iBorderWidth);
                            this.bUseHScroll = true;
                        }
                        else
                        {
                            this.bUseHScroll = false;
                        }

                        // Checked again because a horizontal bar can shorten the view enough to
                        // need a vertical bar the first test did not assume. Example continued:
                        // data 300 tall exceeds 83, so the view width becomes 198 - 15 = 183.
                        if (this.DataSize.Height > this.ViewRect.Height)
                        {
                            this.ViewRect.Width  -= (this.VScrollWidth - iBorderWidth);
                            this.bUseVScroll = true;
                        }
                        else
                        {
                            this.bUseVScroll = false;
                        }

                        // Only the size is set here; DataRect's X and Y are the scroll offsets
                        // kept by the scroll handlers and SetBmpDimensions.
                        this.DataRect.Width = this.ViewRect.Width;
                        this.DataRect.Height = this.ViewRect.Height;
                    }
                    else
                    {
                        this.bUseHScroll = false;
                        this.bUseVScroll = false;
                    }
                }

                /// <summary>
                /// Pixels one border edge takes: 1 for FixedSingle, 2 for Fixed3D and 0 for any
                /// other style.
                /// </summary>
                public int GetBorderWidth()
                {
                    int iBorderWidth = 0;

                    if (this.BorderStyle == System.Windows.Forms.BorderStyle.FixedSingle)
                        iBorderWidth = 1;
                    else if (this.BorderStyle == System.Windows.Forms.BorderStyle.Fixed3D)
                        iBorderWidth = 2;

                    return iBorderWidth;
                }

				/// <summary>
				/// Hit-tests an x in data coordinates, scroll offset already added, against a row's
				/// own columns, falling back to the list-wide Columns when the row passes none; the
				/// column code applies MarginLeft and Gutter.
				/// </summary>
				public int GetColumnFromX(int iX, RENBEBEX.Classes.Table.Columns Columns)
				{
					if (Columns == null)
						return this.Columns.GetColumnFromX(iX, this.MarginLeft, this.Gutter);
					return Columns.GetColumnFromX(iX, this.MarginLeft, this.Gutter);
				}

				/// <summary>
				/// Inverse of GetColumnFromX: the data x where a column starts, with the same
				/// fallback to the list-wide Columns.
				/// </summary>
				public int GetXFromColumn(int iColumnPointer, RENBEBEX.Classes.Table.Columns Columns)
				{
					if (Columns == null)
						return this.Columns.GetXFromColumn(iColumnPointer, this.MarginLeft, this.Gutter);
					return Columns.GetXFromColumn(iColumnPointer, this.MarginLeft, this.Gutter);
				}

                //expensive function -- avoid when at all possible!!!!
                /// <SUMMARY>converts a 0 based iY value to a row</SUMMARY>
                public int GetRowFromY(int iY)
                {
                    // Maps a data Y to the row covering it by comparing against the row bottoms in
                    // iARowY, computing estimated bottoms for rows not reached yet.
                    int iRow=0; int iRowY; int iRowHeight;

                    lock (this.RowHeightLock)
                    {
                        // Fast path: iY lies above the bottom of the last computed row, so a
                        // binary search over the computed bottoms finds it. A miss yields the
                        // complement of the first larger entry, which is the row covering iY.
                        // Example with 16-pixel rows and bottoms 16, 32, 48: 40 is not found among
                        // 16 and 32, the complement gives 2, and row 2 spans 32 to 48.
                        if (this.iLastYRow >= 0 && this.iARowY[this.iLastYRow] > iY)
                        {
                            iRow = Array.BinarySearch(this.iARowY, 0, this.iLastYRow, iY);
                            if (iRow < 0) iRow = ~iRow;
                            return iRow;
                        }

                        // Slow path: walk forward from the last computed row, adding
                        // RowSize.Height per row and recording each estimated bottom as
                        // unverified. Example continuing the one above: iY 70 records 64 for row 3
                        // and 80 for row 4, then returns 4. The walk stops at the last row, so a Y
                        // past the end of the list returns the last row.
                        iRow = this.iLastYRow;
                        iRowY = 0;
                        iRowHeight = this.RowSize.Height;
                        if (iRow >= 0) iRowY = this.iARowY[iRow];
                        else           iRow = 0;

                        while (iRowY < iY && iRow + 1 < this.List.Count)
                        {
                            ++iRow;
                            iRowY += iRowHeight;
                            this.iARowY[iRow] = iRowY;
                            this.bARowHeightVerified[iRow] = false;
                        }
                        this.iLastYRow = iRow;
                    }
                    return iRow;
                }

                //expensive function -- avoid when at all possible!!!!
                /// <SUMMARY>returns the Y value for a zero based row</SUMMARY>
                public int GetYFromRow(int iRow)
                {
                    // Returns the bottom of iRow in data coordinates, or -1 for a row past the end
                    // or below zero; callers use GetYFromRow(iRow - 1) for the top of a row.
                    if (iRow >= this.List.Count)
                        return -1;

                    // Rows past iLastYRow get estimated bottoms, each RowSize.Height below the one
                    // before, and are marked unverified so a later paint can replace them with
                    // measured values.
                    if (this.iLastYRow < iRow)
                    {
                        int iY;
                        int iRowHeight;
                        int i;

                        lock (this.RowHeightLock)
                        {
                            iY = 0;
                            iRowHeight = this.RowSize.Height;
                            if (this.iLastYRow >= 0)
                            {
                                iY = this.iARowY[this.iLastYRow];
                            }
                            else
                            {
                                iY = 0;
                            }

                            for (i = this.iLastYRow + 1; i <= iRow; ++i)
                            {
                                iY += iRowHeight;
                                this.iARowY[i] = iY;
                                this.bARowHeightVerified[i] = false;
                            }
                            this.iLastYRow = iRow;
                        }
                    }
                    if (iRow < 0)
                        return -1;
                    return this.iARowY[iRow];
                }
                #endregion

                #region Paint
                /// <summary>
                /// Records where the finished bitmap sits in the data and which rows it holds, then
                /// recomputes DataRect.Y, the offset of the current scroll position inside that
                /// bitmap. Example: a bitmap starting at 40 with the view scrolled to 55 gives 15.
                /// </summary>
                public void SetBmpDimensions(int iStartYBmp, int iYBmpDrawnStart, int iYBmpDrawnEnd, int iFirstRowDrawn, int iLastRowDrawn)
                {
                    this.iStartYBmp = iStartYBmp;
                    this.iYBmpDrawnStart = iYBmpDrawnStart;
                    this.iYBmpDrawnEnd = iYBmpDrawnEnd;
                    this.iFirstRowDrawn = iFirstRowDrawn;
                    this.iLastRowDrawn = iLastRowDrawn;

                    this.DataRect.Y = this.iStartYActual - this.iStartYBmp;
                }

                /// <summary>
                /// Moves the scroll position and keeps DataRect.Y consistent with it using the same
                /// formula as SetBmpDimensions; VScroll_ValueChanged calls this before requesting a
                /// paint.
                /// </summary>
                public void SetScrollStartY(int iStartY)
                {
                    this.iStartYActual = iStartY;

                    this.DataRect.Y = this.iStartYActual - this.iStartYBmp;
                }

                #endregion

            };
            #endregion

            #region ViewScreenPainter Class
            /// <SUMMARY>A class to paint the viewable screen.  It does contain all the style code, but it should not create other threads or directly access the ListControlData object.  The control is responsible for locks, events, and other thread issues.</SUMMARY>
            class ViewScreenPainter : RENBEBEX.Classes.Table.IColumnDrawState
			    {
                #region Private Type Definitions
                /// <summary>
                /// Both paint loops run only while the status is Processing; RequestPaint sets it
                /// for the duration of a paint and returns it to Closed afterwards.
                /// </summary>
                private enum PainterStatuses
                {
                    Closed,
                    NewRequest,
                    Processing
                }
                #endregion

                #region Instance Variables
                //general
                private ListBoxExt.ListControlData  ListData;
                /// <summary>
                /// Font handed to columns that pass no override; the control's constructor and Font
                /// setter keep it in step with the control's font.
                /// </summary>
                public  Font                        FontDefault;
                private Object                      RequestLock = new Object();
                private PainterStatuses             PainterStatus = PainterStatuses.Closed;

                //this request
                private int                         iStartYRequested = -1;
                /// <summary>
                /// Capacity of the painter's own row array, the rows one view can hold plus two;
                /// DetermineViewScreenGeometry only ever grows it.
                /// </summary>
                private int                         iMaxPossibleRows = 0;
                /// <summary>
                /// Bottoms of the rows painted in this pass, in bitmap coordinates and indexed from
                /// the pass's starting row; AfterPaint copies them into the shared array.
                /// </summary>
                private int[]                       iARowY=null;
                /// <summary>
                /// When true, the previous bitmap is not copied and the whole view is painted
                /// again.
                /// </summary>
                private bool                        bSuppressReuseBmp = false;

                //paint pass
                private bool                        bReversePaint = false;

                /// <summary>
                /// Data Y that maps to the top edge of this pass's bitmap.
                /// </summary>
                private int                         iStartYDrawing = -1;

                /// <summary>
                /// Band of the bitmap holding painted rows after a forward pass, handed to
                /// SetBmpDimensions in AfterPaint.
                /// </summary>
                private int                         iYBmpDrawnStart = -1;
                private int                         iYBmpDrawnEnd = -1;

                private Size                        ViewSize = new Size(0,0);
                /// <summary>
                /// Bitmap Y this pass fills to: the view height for a forward pass, or the top of
                /// the copied image for a reverse pass, which paints upward from there.
                /// </summary>
                private int                         iEndHeightDesired=-1; //the ending height we want to draw on

                /// <summary>
                /// iStartRowInBmp is the row at the bitmap's top in a forward pass, or the row at
                /// its bottom after a reverse setup; iStartRowDrawn is the first row this pass
                /// paints, which differs when part of the old bitmap is reused; iNumRowsDrawn
                /// counts the rows painted.
                /// </summary>
                private int                         iStartRowInBmp=-1;
                private int                         iStartRowDrawn=-1;
                private int                         iNumRowsDrawn=0;
                private Graphics                    Graphics=null;
                private Bitmap                      bmp=null;

                /// <summary>
                /// RowArea is the whole row in bitmap coordinates including padding; DrawArea is
                /// the content rectangle handed to the columns.
                /// </summary>
                private Rectangle                   RowArea = new Rectangle(0,0,0,0);
                private Rectangle                   DrawArea = new Rectangle(0, 0, 0, 0);

                /// <summary>
                /// Row being painted; GetCurrentBrushBack uses its parity for the alternating
                /// background.
                /// </summary>
                private int                         iCurrentDrawRow = -1;
                private RENBEBEX.Classes.Table.Row       Row;

                /// <summary>
                /// Set by SetRowHeight when a column asks for another content height; the paint
                /// loops then size and draw the row again.
                /// </summary>
                private bool                        bRedrawRowFlag = false;

                #endregion

                #region Setup
                /// <summary>
                /// Shares the control's ListControlData; row positions are read and written under
                /// RowHeightLock, the rest without locking.
                /// </summary>
                public ViewScreenPainter(ListBoxExt.ListControlData ListData)
			    {
                    this.ListData = ListData;
			    }
                #endregion

                #region Dispose
                /// <summary>
                /// The font reference is dropped but not disposed, since it comes from the control.
                /// </summary>
                public void Dispose()
			    {
				    this.DisposeBmp();
				    this.DisposeDrawObjects();
			    }

			    private void DisposeBmp()
			    {
				    if (this.Graphics != null) {
					    this.Graphics.Dispose(); this.Graphics = null;
				    }
				    if (this.bmp != null) {
					    this.bmp.Dispose(); this.bmp = null;
				    }
			    }

			    private void DisposeDrawObjects()
			    {
                    this.FontDefault = null;
			    }
                #endregion

                #region Control
                /// <summary>
                /// Paints synchronously: the status stays Processing for the whole pass so the
                /// loops run to completion, then the control's AfterPaint lays out the scroll bars,
                /// highlights and panel. Passing true for bSuppressReuseBmp forces a full repaint
                /// and a rebuild of every highlight.
                /// </summary>
                public void RequestPaint(int iStartYRequested, bool bSuppressReuseBmp)
                {
                    this.PainterStatus = PainterStatuses.Processing;
                    this.iStartYRequested = iStartYRequested;
                    this.bSuppressReuseBmp = bSuppressReuseBmp;

                    this.PaintViewScreenFull();
                    this.PainterStatus = PainterStatuses.Closed;
                    ListData.control.AfterPaint(bSuppressReuseBmp);
                }
                #endregion

                #region Paint
                /// <summary>
                /// Setup decides whether part of the old bitmap is reused and in which direction
                /// the rest is painted; AfterPaint then publishes the result.
                /// </summary>
                private void PaintViewScreenFull()
                {
                    this.SetupPainter(); 
					
                    if (this.bReversePaint)
                        this.PaintTableReverse();
                    else
                        this.PaintTable();

                    this.AfterPaint();
                }

                /// <summary>
                /// Geometry must be known before VerifyBmp sizes the bitmap and checks what can be
                /// reused.
                /// </summary>
                private void SetupPainter()
                {
                    this.iStartYDrawing = this.iStartYRequested;

                    this.DetermineViewScreenGeometry();
                    this.VerifyBmp();
                }

                /// <summary>
                /// Computes the view size, makes sure the row buffer is big enough and places the
                /// first row relative to the requested start.
                /// </summary>
                private void DetermineViewScreenGeometry()
                {
                    // Only the scroll bars are taken off here, not the borders, so the bitmap can
                    // be a few pixels larger than ViewRect.
                    this.ViewSize.Width  = ListData.ControlSize.Width  - (ListData.bUseVScroll ? ListData.VScrollWidth : 0);
                    this.ViewSize.Height = ListData.ControlSize.Height - (ListData.bUseHScroll ? ListData.HScrollHeight : 0);

                    //determine the maximum number of rows needed for the requested view area
                    int iMaxRows = (this.ViewSize.Height / ListData.RowSize.Height) + 2; //2 denotes the possibility of a row over-lap on the top and bottom of the requested view area
                    // Example: a 100-pixel view with 15-pixel rows needs 100 / 15 + 2 = 8 slots.
                    if (iMaxRows > iMaxPossibleRows)
                    {   //bigger than current array, so i need to expand it
                        iMaxPossibleRows = iMaxRows;
                        iARowY = new int[iMaxPossibleRows];
                    }

                    //setup paint area in bitmap
                    lock (ListData.RowHeightLock)
                    {
                        // Starts at the row covering the requested Y; RowArea.Y becomes that row's
                        // top relative to the start, so a partly scrolled-off row begins above the
                        // bitmap. Example: 16-pixel rows and a start of 40 give row 2, top 32,
                        // RowArea.Y = -8.
                        this.iStartRowInBmp = ListData.GetRowFromY(this.iStartYDrawing);
                        this.iStartRowDrawn = this.iStartRowInBmp;
                        this.iCurrentDrawRow = this.iStartRowInBmp;
                    
                        if (this.iCurrentDrawRow <= 0)  this.RowArea.Y = 0;
                        else                            this.RowArea.Y = ListData.iARowY[this.iCurrentDrawRow-1];
                    }
                    this.RowArea.Y -= this.iStartYDrawing;

                    //establish width of row area
                    this.RowArea.Width = ListData.RowSize.Width;
                    if (this.RowArea.Width < this.ViewSize.Width)
                    {   //always make it the at least same as view
                        this.RowArea.Width = this.ViewSize.Width;
                    }

                    this.iNumRowsDrawn = 0;

                    //establish height in bitmap we would like to fill with painting
                    this.iEndHeightDesired = this.ViewSize.Height;
                }
			
                /// <summary>
                /// Prepares the painter's own bitmap and, unless reuse is suppressed, copies in the
                /// overlapping part of the last finished bitmap so only newly exposed rows need
                /// painting.
                /// </summary>
                private void VerifyBmp()
                {
                    // The bitmap is replaced when it is shorter than the view or narrower than a
                    // row; a larger one is kept.
                    if (this.bmp != null) {
                        if (this.bmp.Size.Height < this.ViewSize.Height) {
                            this.DisposeBmp();
                        } else {
                            if (this.bmp.Size.Width < ListData.RowSize.Width)
                                this.DisposeBmp();
                        }
                    }

                    // New bitmaps are as wide as RowArea, which is at least the view width, so the
                    // horizontal scroll handler only needs to move the source rectangle.
                    if (this.bmp == null) {
                        this.bmp = new Bitmap(this.RowArea.Width, ViewSize.Height);
                        this.Graphics = Graphics.FromImage(this.bmp);
                    }
                    // Cleared to the background so any space below the last row shows the back
                    // color.
                    this.Graphics.FillRectangle(ListData.BrushBack, 0, 0, this.bmp.Size.Width, this.bmp.Size.Height);

                    // iEndY is the data Y at the bottom of the requested view, used to detect an
                    // upward scroll.
                    int iEndY = this.iStartYDrawing + this.iEndHeightDesired;
                    this.bReversePaint = false;
                    // Without a previous bitmap, or with reuse suppressed, the pass paints forward
                    // from the row set up in DetermineViewScreenGeometry.
                    if (ListData.bmp == null)   return;
					
                    if (this.bSuppressReuseBmp) return;
                    // Scrolled down or not at all: the new top falls inside the old bitmap's
                    // painted band, so the old image is drawn shifted up by the scroll distance
                    // and painting resumes where that band ended.
                    if (ListData.iStartYBmp <= this.iStartYDrawing && ListData.iStartYBmp + ListData.iYBmpDrawnEnd > this.iStartYDrawing) {
                        this.Graphics.DrawImage(ListData.bmp, 0, ListData.iStartYBmp - this.iStartYDrawing);
                        
                        // Where the old band ends in the new bitmap; painting continues with the
                        // row after the last one drawn before. Example: an old bitmap from 0 with
                        // 100 pixels drawn and a new start of 40 give 60.
                        this.RowArea.Y = ListData.iStartYBmp + ListData.iYBmpDrawnEnd - this.iStartYDrawing;

                        this.iStartRowDrawn = ListData.iLastRowDrawn + 1;

                        // The last old row may have been cut off by the old bitmap's bottom; if
                        // its bottom lies below where the copied band ends, it is painted again
                        // from its top. Example with 16-pixel rows: row 6 ends at 112, which is 72
                        // in new coordinates and more than 60, so painting restarts at row 6 with
                        // RowArea.Y = 96 - 40 = 56.
                        int iBottomClip = ListData.GetYFromRow(this.iStartRowDrawn-1) - this.iStartYDrawing;
                        if (iBottomClip > this.RowArea.Y) {
                            --this.iStartRowDrawn;
                            this.RowArea.Y = ListData.GetYFromRow(this.iStartRowDrawn-1) - this.iStartYDrawing;
                        }
                        this.iCurrentDrawRow = this.iStartRowDrawn;
                    }
                    else if (iEndY > ListData.iStartYBmp && iEndY <= ListData.iStartYBmp + ListData.iYBmpDrawnEnd) {
                        // Scrolled up: the new bottom falls inside the old band, so the old image
                        // is drawn shifted down and the rows above it are painted upward.
                        this.Graphics.DrawImage(ListData.bmp, 0, ListData.iStartYBmp - this.iStartYDrawing);
						
                        this.bReversePaint = true;

                        // Reverse painting starts with the row just above the old first row,
                        // clamped at row 0.
                        this.iStartRowDrawn = ListData.iFirstRowDrawn - 1;
                        if (this.iStartRowDrawn < 0)
                            this.iStartRowDrawn = 0;

                        // That row's bottom is the old first row's top; if it lies above the old
                        // bitmap's start, the old first row was cut off at the top and is painted
                        // again instead.
                        int iTopClip = ListData.GetYFromRow(this.iStartRowDrawn);
                        if (iTopClip < ListData.iStartYBmp) {
                            ++this.iStartRowDrawn;
                            iTopClip = ListData.GetYFromRow(this.iStartRowDrawn);
                        }
                        // The reverse pass fills from this bitmap Y upward to the top.
                        this.iEndHeightDesired = iTopClip - this.iStartYDrawing;
                        this.iCurrentDrawRow = this.iStartRowDrawn;
						
                        // The row at the bottom of the new view, passed as the last row in the
                        // bitmap after a reverse pass.
                        this.iStartRowInBmp = ListData.GetRowFromY(iEndY);
                        
                    }
                }

                /// <summary>
                /// Paints rows from iStartRowDrawn upward, each placed so its bottom meets the top
                /// of the row below, until row 0 or the bitmap's top is reached. Bottoms are stored
                /// at offsets counted upward from iStartRowDrawn, the layout
                /// UpdateRowHeightsReversed reads.
                /// </summary>
                private void PaintTableReverse()
                {
                    int iRowY = this.iEndHeightDesired;

                    while (this.iCurrentDrawRow >= 0 && iRowY > 0 && this.PainterStatus == PainterStatuses.Processing)
                    {

                        //we have to calculate the drawing area's height before we can calculate it's Y
                        this.DrawArea.Height = ListData.DefaultRowHeight;
                        // Forces the first pass of the inner loop; further passes happen only if a
                        // column calls SetRowHeight.
                        this.bRedrawRowFlag = true;

                        this.Row = ListData.List[this.iCurrentDrawRow];

                        //just a fake to get the loop started
                        //set RowArea all positional values (x, y, height)
                        while (this.bRedrawRowFlag)
                        {
                            this.SetOneRowHeight();
                            // The height is only known after SetOneRowHeight, so the row's top is
                            // derived from its bottom on each pass.
                            this.RowArea.Y = iRowY - this.RowArea.Height;
                            if (this.iCurrentDrawRow ==0) this.DrawArea.Y  = this.RowArea.Y + ListData.MarginTop;
                            else                          this.DrawArea.Y  = this.RowArea.Y + ListData.CellPadTop;

                            this.bRedrawRowFlag = false;

                            this.DrawRowOnce();
                        }


                        // Slot 0 is iStartRowDrawn and slot k is the row k above it; the value is
                        // that row's bottom in bitmap coordinates.
                        this.iARowY[this.iStartRowDrawn - this.iCurrentDrawRow] = iRowY;
                        iRowY -= this.RowArea.Height; //we're on the ending boundary, increase it to the starting one
                        --this.iCurrentDrawRow; //# of rows drawn
                        ++this.iNumRowsDrawn;
                    }

                    // Clamped because the topmost row may extend above the bitmap.
                    if (iRowY < 0) iRowY = 0;
                    this.RowArea.Y = iRowY;
                }

                /// <summary>
                /// Paints rows downward from iCurrentDrawRow until the list ends or the bitmap is
                /// filled, storing each row's bottom at its offset from iStartRowInBmp.
                /// </summary>
                private void PaintTable()
                {
                    while (this.iCurrentDrawRow < ListData.iNumRows && this.RowArea.Y < this.iEndHeightDesired && this.PainterStatus == PainterStatuses.Processing)
                    {
                        //we have to calculate the drawing area's height before we can calculate it's Y
                        this.DrawArea.Height = ListData.DefaultRowHeight;

                        // Row 0 takes MarginTop above its content; every other row takes
                        // CellPadTop.
                        if (this.iCurrentDrawRow ==0) this.DrawArea.Y  = this.RowArea.Y + ListData.MarginTop;
                        else                          this.DrawArea.Y  = this.RowArea.Y + ListData.CellPadTop;

                        this.bRedrawRowFlag = true;

                        this.Row = ListData.List[this.iCurrentDrawRow];

                        //just a fake to get the loop started
                        //set RowArea all positional values (x, y, height)
                        while (this.bRedrawRowFlag)
                        {
                            // Cleared before drawing so a SetRowHeight call from a column during
                            // DrawRowOnce triggers one more pass at the new height.
                            this.bRedrawRowFlag = false;
                            this.SetOneRowHeight();

                            this.DrawRowOnce();
                        }
                        this.RowArea.Y += this.RowArea.Height; //shift the drawing Y by the amount written
                        // Bottom of this row in bitmap coordinates, stored at its offset from the
                        // bitmap's top row.
                        this.iARowY[this.iCurrentDrawRow - this.iStartRowInBmp] = this.RowArea.Y;

                        ++this.iCurrentDrawRow; //# of rows drawn
                        ++this.iNumRowsDrawn;
                    }
                    // The last row usually runs past the bitmap's bottom; clamping the painted
                    // band to the bitmap makes the next reuse paint that row again.
                    if (this.RowArea.Y > this.bmp.Size.Height)
                    {
                        this.RowArea.Y = this.bmp.Size.Height;
                    }
                    // A forward pass fills from the bitmap's top, so its band starts at 0.
                    this.iYBmpDrawnStart = 0;
                    this.iYBmpDrawnEnd = this.RowArea.Y;
                }

                /// <summary>
                /// Full row height from the content height plus padding: MarginTop above row 0 or
                /// CellPadTop above others, MarginBottom below the last row or CellPadBottom below
                /// others. Example with the defaults: 14 + 0 + 1 = 15 for a middle row.
                /// </summary>
                private void SetOneRowHeight()
                {
                    this.RowArea.Height = this.DrawArea.Height;

                    if (this.iCurrentDrawRow ==0)
                    {
                        this.RowArea.Height += ListData.MarginTop;
                    }
                    else
                    {
                        this.RowArea.Height += ListData.CellPadTop;
                    }

                    if (ListData.List == null || this.iCurrentDrawRow +1 >= ListData.iNumRows)
                    {
                        this.RowArea.Height += ListData.MarginBottom;
                    }
                    else
                    {
                        this.RowArea.Height += ListData.CellPadBottom;
                    }
                }

                /// <summary>
                /// Fills the whole row with its alternating background first, so a redraw at a new
                /// height leaves nothing of the earlier pass.
                /// </summary>
                private void DrawRowOnce()
                {
                    this.Graphics.FillRectangle(this.GetCurrentBrushBack(), this.RowArea);

                    this.DrawArea.X  = ListData.MarginLeft;
                    // A row with its own Columns draws with them, otherwise the list-wide Columns
                    // are used; the columns call back into this painter for fonts, colors and
                    // height requests.
                    if (this.Row.Columns == null)
                        ListData.Columns.Draw(this, this.Graphics, this.DrawArea); //no row height return!
                    else
                        this.Row.Columns.Draw(this, this.Graphics, this.DrawArea); //no row height return!

                    // Resets the clip to an unbounded region so a clip set while drawing this row
                    // does not carry over to the next one.
                    this.Graphics.Clip = new Region();
                }

                /// <summary>
                /// Publishes a pass: merges the measured row bottoms into the shared arrays,
                /// recalculates the data size, then swaps bitmaps so the finished one becomes
                /// ListData.bmp and the previous one returns to this painter for the next pass. A
                /// pass that painted no rows changes nothing.
                /// </summary>
                private void AfterPaint()
                {
                    if (this.iNumRowsDrawn <= 0) return;

                    //see how many rows were in this bitmap
                    lock (ListData.RowHeightLock)
                    {
                        if (this.bReversePaint)
                        {
                            this.UpdateRowHeightsReversed();
                        }
                        else
                        {
                            this.UpdateRowHeights();
                        }
                        this.CalculateDataSize();
                    }

                    // The outgoing shared bitmap becomes the painter's next buffer, so it is
                    // dropped here when too small for the view or a row; VerifyBmp then creates a
                    // new one.
                    if (ListData.bmp != null) {
                        if (ListData.bmp.Size.Height < this.ViewSize.Height) {
                            ListData.DisposeBmp();
                        } else {
                            if (ListData.bmp.Size.Width < ListData.RowSize.Width)
                                ListData.DisposeBmp();
                        }
                    }

                    // Swapping rather than copying keeps two bitmaps in turn: one shown by the
                    // panel and one for the next paint.
                    Bitmap bmpTemp = ListData.bmp;
                    ListData.bmp = this.bmp;
                    this.bmp = bmpTemp;

                    Graphics grfTemp = ListData.Graphics;
                    ListData.Graphics = this.Graphics;
                    this.Graphics = grfTemp;

                    // Reverse pass: the topmost painted row is iStartRowDrawn minus the rows
                    // painted plus one, and the last row is the one at the view's bottom. Forward
                    // pass: from the bitmap's top row to the last row painted.
                    if (this.bReversePaint)
                        ListData.SetBmpDimensions(this.iStartYDrawing, this.iYBmpDrawnStart, this.iYBmpDrawnEnd, this.iStartRowDrawn - this.iNumRowsDrawn + 1, this.iStartRowInBmp);
                    else
                        ListData.SetBmpDimensions(this.iStartYDrawing, this.iYBmpDrawnStart, this.iYBmpDrawnEnd, this.iStartRowInBmp, this.iStartRowDrawn + this.iNumRowsDrawn - 1);
                }

                /// <summary>
                /// Copies the measured bottoms from a reverse pass into the shared array,
                /// converting to data coordinates by adding iStartYDrawing, and marks those rows
                /// verified.
                /// </summary>
                private void UpdateRowHeightsReversed()
                {
                    int iRowY;
                    Int32 iOldRowYEndDrawn;
                    Int32 iNewRowYEndDrawn;
                    int i;
                    int iRow;

                    // The previous bottom of iStartRowDrawn, the lowest row painted, is kept so
                    // the change can be carried to the rows below it.
                    iOldRowYEndDrawn = ListData.iARowY[this.iStartRowDrawn];
                    for (i = this.iNumRowsDrawn-1; i >= 0; --i)
                    {
                        iRow = this.iStartRowDrawn - i;
                        iRowY = this.iARowY[i];
                        ListData.iARowY[iRow] = iRowY + this.iStartYDrawing;
                        ListData.bARowHeightVerified[iRow] = true;
                    }
                    iNewRowYEndDrawn = ListData.iARowY[this.iStartRowDrawn];

                    Int32 iAdjustRows;
                    // Difference between the measured and the previous bottom of the lowest
                    // painted row; every computed row below is shifted by it. Example: an estimate
                    // of 120 measured as 130 moves the later computed rows 10 pixels down.
                    iAdjustRows = iNewRowYEndDrawn - iOldRowYEndDrawn; //cheating, this works for my math
                    if (iAdjustRows != 0)
                    {
                        int iMinRow;

                        iMinRow = this.iStartRowDrawn + 1;
                        for (iRow = iMinRow; iRow <= ListData.iLastYRow; ++iRow)
                        {
                            iRowY = ListData.iARowY[iRow];
                            iRowY += iAdjustRows;
                            ListData.iARowY[iRow] = iRowY;
                        }
                    }
                    // Raises iLastYRow when the pass reached past it.
                    if (this.iStartRowDrawn > ListData.iLastYRow)
                    {
                        ListData.iLastYRow = this.iStartRowDrawn;
                    }
                }

                /// <summary>
                /// Forward counterpart: copies bottoms indexed from iStartRowInBmp into data
                /// coordinates for the rows from iStartRowDrawn on, marks them verified and shifts
                /// later computed rows by the change at the last painted row. Example: a row
                /// estimated at 15 pixels that a column grows to 30 moves every later computed
                /// bottom 15 pixels down.
                /// </summary>
                private void UpdateRowHeights()
                {
                    int iRowY;
                    Int32 iOldRowYEndDrawn;
                    Int32 iNewRowYEndDrawn;
                    int i;
                    int iRow;

                    iOldRowYEndDrawn = ListData.iARowY[this.iStartRowDrawn + this.iNumRowsDrawn -1];
                    for (i = 0; i < this.iNumRowsDrawn; ++i)
                    {
                        iRow = this.iStartRowDrawn + i;
                        iRowY = this.iARowY[iRow - this.iStartRowInBmp];
                        ListData.iARowY[iRow] = iRowY + this.iStartYDrawing;
                        ListData.bARowHeightVerified[iRow] = true;
                    }
                    iNewRowYEndDrawn = ListData.iARowY[this.iStartRowDrawn + this.iNumRowsDrawn -1];

                    Int32 iAdjustRows;
                    iAdjustRows = iNewRowYEndDrawn - iOldRowYEndDrawn; //cheating, this works for my math
                    if (iAdjustRows != 0)
                    {
                        int iMinRow;

                        iMinRow = this.iStartRowDrawn + this.iNumRowsDrawn;
                        for (iRow = iMinRow; iRow <= ListData.iLastYRow; ++iRow)
                        {
                            iRowY = ListData.iARowY[iRow];
                            iRowY += iAdjustRows;
                            ListData.iARowY[iRow]= iRowY;
                        }
                    }
                    // Raises iLastYRow to the last painted row when the pass went beyond it.
                    if (this.iStartRowDrawn + this.iNumRowsDrawn > ListData.iLastYRow)
                    {
                        ListData.iLastYRow = this.iStartRowDrawn + this.iNumRowsDrawn -1;
                    }
                }

                /// <summary>
                /// Total height is the last computed bottom plus an estimated RowSize.Height for
                /// each remaining row. Example: iLastYRow 9 with bottom 160, 100 rows of 15 pixels:
                /// 160 + 15 * 90 = 1510.
                /// </summary>
                private void CalculateDataSize()
                {
                    int   iValue=0;
                    if (ListData.iLastYRow >= 0)
                    {
                        iValue = ListData.iARowY[ListData.iLastYRow];
                    }
                    iValue += ListData.RowSize.Height * (ListData.iNumRows - ListData.iLastYRow - 1);

                    ListData.DataSize.Width  = ListData.RowSize.Width;
                    ListData.DataSize.Height = iValue;
                }
                #endregion
                #region Row Drawing State
                /// <summary>
                /// IColumnDrawState members the columns call while drawing a row into the list
                /// bitmap.
                /// </summary>
                public Graphics GetGraphics()          	{ return this.Graphics; }
                public Rectangle GetDrawArea() 			{ return this.DrawArea; }

                public Font GetCurrentFont(Font OverrideFont) {
                    if (OverrideFont == null)
                        return this.FontDefault;
                    else
                        return OverrideFont;
                }

                public Color GetCurrentForeColor()
                {
                    return ListData.BrushFore.Color;
                }

                /// <summary>
                /// Odd rows get BackColorAlt and even rows BackColor, matching the fill in
                /// DrawRowOnce.
                /// </summary>
                public Color GetCurrentBackColor()
                {
                    if (this.iCurrentDrawRow %2 == 1)
                        return ListData.BrushBackAlt.Color;
                    else
                        return ListData.BrushBack.Color;
                }

                public SolidBrush GetCurrentBrushBack()
			    {
                    if (this.iCurrentDrawRow % 2 == 1)
					    return ListData.BrushBackAlt; 
				    else
					    return ListData.BrushBack;
			    }

                /// <summary>
                /// The list bitmap is always drawn unhighlighted; selected rows are overlaid by
                /// RowHighlighter.
                /// </summary>
                public bool IsHighlight()               { return false; }

                public RENBEBEX.Classes.Table.List GetList() { return ListData.List; }
                public RENBEBEX.Classes.Table.Row GetRow()   { return this.Row; }
                public int GetRowPointer()              { return this.iCurrentDrawRow; }
                public int GetGutter()                  { return ListData.Gutter; }
                /// <summary>
                /// Sets the content height for the row being drawn and flags the paint loop to draw
                /// it again at that height, which then becomes the row's measured height.
                /// </summary>
                public bool SetRowHeight(int iRowHeightNeeded)
                {   //each row can only request a row height once as ColumnDraw is simple (for speed)
                    this.DrawArea.Height = iRowHeightNeeded;
                    this.bRedrawRowFlag  = true;
                    return true;
                }
                #endregion
            };
            #endregion

            #region private class RowHighlighter
            /// <summary>
            /// Paints one selected row with the highlight colors into its own bitmap, which the
            /// panel draws over the list bitmap at the row's current position. The control pools
            /// these objects and reuses them for later selections.
            /// </summary>
            class RowHighlighter : RENBEBEX.Classes.Table.IColumnDrawState
            {
                //general
                private ListBoxExt control;
                private Font       FontDefault;
                private ListBoxExt.ListControlData  ListData;

                /// <summary>
                /// iRowPointer is the highlighted row; bNeedsDraw marks a highlight waiting for its
                /// row's position to be computed.
                /// </summary>
                private int         iRowPointer;
                private bool        bNeedsDraw = false;
                private Bitmap      bmp=null;
                private Graphics    Graphics = null;
                /// <summary>
                /// Top and bottom of the row in data coordinates as of the last PaintHighlight.
                /// </summary>
                private int         iRowYStart=0, iRowYEnd=0;

                //for each row
                private Rectangle   RowArea = new Rectangle(0,0,0,0);
                private Rectangle   DrawArea = new Rectangle(0, 0, 0, 0);
                private RENBEBEX.Classes.Table.Row Row;

                #region Setup
                public RowHighlighter(ListBoxExt control)
                {
                    this.control = control;
                    // The font is shared with the control, which owns it.
                    this.FontDefault = control.Font;
                    this.ListData = control.ListData;
                }
                #endregion

                #region Dispose
                public void Dispose()
                {
                    this.control = null;
                    this.FontDefault = null;
                    this.DisposeBmp();
                    this.Row = null;
                }

                private void DisposeBmp()
		        {
			        if (this.Graphics != null) {
				        this.Graphics.Dispose(); this.Graphics = null;
			        }
			        if (this.bmp != null) {
				        this.bmp.Dispose(); this.bmp = null;
			        }
		        }
                #endregion
                #region Paint
                /// <summary>
                /// Draws the highlight at its row's position relative to the scroll, shifted left
                /// by the horizontal offset. It is skipped while a build is pending, before any
                /// bitmap exists, or when the row lies wholly above or below the view.
                /// </summary>
                public void DrawRow(System.Drawing.Graphics graphics)
                {
                    if (this.bNeedsDraw)                        return;
                    if (this.bmp == null)                       return;
                    if (this.iRowYStart > ListData.iStartYActual + ListData.ViewRect.Height) return;
                    if (this.iRowYEnd   < ListData.iStartYActual)              return;

                    graphics.DrawImage(this.bmp, -ListData.DataRect.X, this.iRowYStart - ListData.iStartYActual);
                }
                #endregion

                #region Build
                /// <SUMMARY>this function is called by the main thread regularly to verify that the highlight has been contructed properly.</SUMMARY>
                public void VerifyBuild(bool bSuppressReuseBmp)
                {
                    // A pending highlight is built once a paint has computed its row; a full
                    // repaint rebuilds every highlight because the measured row positions may have
                    // moved.
                    if (this.bNeedsDraw || bSuppressReuseBmp)
                        this.PaintHighlight();
                }
			
                /// <summary>
                /// A row past iLastYRow has no position yet, so the build waits until the control's
                /// AfterPaint calls VerifyBuild.
                /// </summary>
                public void BuildHighlightBmp(int iRowPointer, RENBEBEX.Classes.Table.Row Row)
                {
                    this.iRowPointer = iRowPointer;
                    this.Row = Row;

                    if (this.iRowPointer > ListData.iLastYRow)
                    {   //we need to request this row be calculated first
                        this.bNeedsDraw = true;
                        return;
                    }

                    this.PaintHighlight();
                }

                /// <summary>
                /// Sizes the row from the shared row bottoms, then fills it with the highlight back
                /// color and draws the columns with this object as the draw state, so they pick up
                /// the highlight colors.
                /// </summary>
                private void PaintHighlight()
                {
                    this.bNeedsDraw = false;
                    if (this.iRowPointer == 0)
                        this.iRowYStart = 0;
                    else
                        this.iRowYStart = ListData.iARowY[this.iRowPointer-1];
                    this.iRowYEnd = ListData.iARowY[this.iRowPointer];

                    //define the size we need the highlight to be
                    this.RowArea.Width = ListData.RowSize.Width;
                    // At least as wide as the view, so the highlight spans the visible width even
                    // when the columns are narrower.
                    if (this.RowArea.Width < ListData.ViewRect.Width)
                    {   //always make it the at least same as view
                        this.RowArea.Width = ListData.ViewRect.Width;
                    }
                    this.RowArea.Height = this.iRowYEnd - this.iRowYStart;
                    
                    this.VerifyBmp();

                    this.DrawArea.Height = ListData.DefaultRowHeight;
                    if (this.iRowPointer == 0)
                        this.DrawArea.Y  = ListData.MarginTop;
                    else
                        this.DrawArea.Y  = ListData.CellPadTop;

                    // Content height is the row height less the bottom padding: MarginBottom for
                    // the last row, CellPadBottom otherwise.
                    if (this.iRowPointer + 1 == ListData.List.Count)
                        this.DrawArea.Height = this.RowArea.Height - ListData.MarginBottom;
                    else
                        this.DrawArea.Height = this.RowArea.Height - ListData.CellPadBottom;

                    this.Graphics.FillRectangle(ListData.BrushHighlightBack, this.RowArea);

                    this.DrawArea.X  = ListData.MarginLeft;
                    if (this.Row.Columns == null)
                        ListData.Columns.Draw(this, this.Graphics, this.DrawArea);
                    else
                        this.Row.Columns.Draw(this, this.Graphics, this.DrawArea);

                    this.Graphics.Clip = new Region();
                }
		
                /// <summary>
                /// An existing bitmap at least as large as the row is kept, so rows of varying
                /// height reuse the same buffer when they fit; only a too small one is replaced.
                /// </summary>
                private void VerifyBmp()
                {
                    if (this.bmp != null) {
                        if (bmp.Height < this.RowArea.Height) {
                            this.DisposeBmp();
                        } else {
                            if (this.bmp.Width < this.RowArea.Width)
                                this.DisposeBmp();
                            else
                                return;
                        }
                    }
                    this.bmp = new Bitmap(this.RowArea.Width, this.RowArea.Height);
                    this.Graphics = Graphics.FromImage(this.bmp);
                }
                #endregion

                #region Row Drawing State
                public Graphics GetGraphics()          	{ return this.Graphics; }
                public Rectangle GetDrawArea()			{ return this.DrawArea; }

                public Font GetCurrentFont(Font OverrideFont) {
                    if (OverrideFont == null)
                        return this.FontDefault;
                    else
                        return OverrideFont;
                }

                /// <summary>
                /// Highlight colors replace the normal ones so columns draw selected rows in
                /// HighlightForeColor on HighlightBackColor.
                /// </summary>
                public Color GetCurrentForeColor()              { return ListData.BrushHighlightFore.Color; }
                public Color GetCurrentBackColor()              { return ListData.BrushHighlightBack.Color; }
                public SolidBrush GetCurrentBrushBack()         { return ListData.BrushHighlightBack; }

                public bool IsHighlight()                       { return true; }

                public RENBEBEX.Classes.Table.List GetList() 		{ return ListData.List; }
                public RENBEBEX.Classes.Table.Row GetRow()			{ return this.Row; }
                public int GetRowPointer()						{ return this.iRowPointer; }
                public int GetGutter()                          { return ListData.Gutter; }

                //ignore this part except for error detection
                public bool SetRowHeight(int iRowHeightNeeded)	{ return false; }
                #endregion
            }
            #endregion

			#region Setup
            /// <summary>
            /// Inner panel that shows the rows and receives taps and keys; it sits inside the
            /// border and SetScrollControls sizes it to ViewRect.
            /// </summary>
            private PanelExt PanelData;
            private HScrollBar HScroll;
            private VScrollBar VScroll;
            /// <summary>
            /// Pen for the border drawn in OnPaint; BorderColor changes its color.
            /// </summary>
            private System.Drawing.Pen PenBorder = new Pen(Color.Black);

			/// <summary>
			/// Builds the shared data and the painter, the hidden scroll bars and the inner panel,
			/// then wires their events; the bars stay hidden until SetScrollControls finds them
			/// needed.
			/// </summary>
			public ListBoxExt()
			{
                this.ListData = new ListControlData(this);
                this.Painter = new ViewScreenPainter(this.ListData);
                this.Painter.FontDefault = this.Font;

                this.HScroll = new HScrollBar();
                this.HScroll.Visible = false;
                this.VScroll = new VScrollBar();
                this.VScroll.Visible = false;
                this.PanelData = new PanelExt();
                this.PanelData.BorderStyle = BorderStyle.None;
                this.PanelData.Transparent = true;
                // One pixel in, inside the default FixedSingle border.
                this.PanelData.Location = new Point(1, 1);
                this.PanelData.Size = new Size(this.Size.Width-2, this.Size.Height-2);

                this.Controls.Add(this.HScroll);
                this.Controls.Add(this.VScroll);
                this.Controls.Add(this.PanelData);
                
                // LostFocus from the panel and both bars goes through CheckFocus so the control
                // reports focus as one unit.
                this.HScroll.ValueChanged += new EventHandler(this.HScroll_ValueChanged);
                this.HScroll.LostFocus    += new EventHandler(this.CheckFocus);
                this.VScroll.ValueChanged += new EventHandler(this.VScroll_ValueChanged);
                this.VScroll.LostFocus    += new EventHandler(this.CheckFocus);
                this.PanelData.MouseDown  += new MouseEventHandler(this.PanelData_MouseDown);
                this.PanelData.MouseUp    += new MouseEventHandler(this.PanelData_MouseUp);
                this.PanelData.MouseMove  += new MouseEventHandler(this.PanelData_MouseMove);
                this.PanelData.KeyDown    += new KeyEventHandler(this.PanelData_KeyDown);
                this.PanelData.Paint      += new PaintEventHandler(this.PanelData_Paint);

                this.PanelData.LostFocus  += new EventHandler(this.CheckFocus);
			}

			protected override void Dispose( bool bDisposing )
			{
				// The base runs first: it still reads ForeColor and BackColor, which need ListData.
				base.Dispose( bDisposing );
				if (bDisposing)
				{
					this.HScroll = null;
					this.VScroll = null;
					this.PanelData = null;

					if (this.PenBorder != null)
					{
						this.PenBorder.Dispose(); this.PenBorder = null;
					}
                    if (this.ListData != null) {
                        this.ListData.Dispose(); this.ListData = null;
                    }
                    if (this.Painter != null) {
                        this.Painter.Dispose();  this.Painter = null;
                    }
				}
			}
			#endregion

			#region PropertyGrid properties
            /// <summary>
            /// Moves the panel inside the border: 1 pixel for FixedSingle, 2 for Fixed3D; for any
            /// other style the location is left as it was.
            /// </summary>
            public System.Windows.Forms.BorderStyle BorderStyle
			{
                get { return this.ListData.BorderStyle; }
                set
                {
                    this.ListData.BorderStyle = value;
                    if (this.ListData.BorderStyle == System.Windows.Forms.BorderStyle.FixedSingle)
                    {
                        this.PanelData.Location = new Point(1, 1);
                    }
                    else if (this.ListData.BorderStyle == System.Windows.Forms.BorderStyle.Fixed3D)
                    {
                        this.PanelData.Location = new Point(2, 2);
                    }

                    this.Invalidate();
                }
			}

            /// <summary>
            /// The new minimum affects DefaultRowHeight at once; the row size takes it up when
            /// CalculateRowSize next runs, as OnNewContents does.
            /// </summary>
            public int MinimumRowHeight
			{
                get { return this.ListData.MinimumRowHeight; }
                set { this.ListData.MinimumRowHeight = value; this.Invalidate(); }
			}

            /// <summary>
            /// Recomputes the row size on every read, so Columns must be set first.
            /// </summary>
            public Size DefaultRowSize
            {
                get
                {
                    this.ListData.CalculateRowSize();
                    return this.ListData.RowSize;
                }
            }

		    /// <summary>
		    /// Returning false keeps designer serialization from writing this computed value; the
		    /// same pattern is used for Columns and List.
		    /// </summary>
		    public bool ShouldSerializeDefaultRowSize()
			{
				return false;
			}

			/// <summary>
			/// Measures the height of a capital W in the new font as the default font height, which
			/// drives the estimated row height, and hands the font to the painter.
			/// </summary>
			public new Font Font
			{
				get { return base.Font; }
				set
				{
					base.Font = value;

					Graphics grfx = this.CreateGraphics();
					SizeF sizef = grfx.MeasureString("W", base.Font);
					this.ListData.DefaultFontHeight = (int) sizef.Height;
					this.Painter.FontDefault = base.Font;
					grfx.Dispose();
				}
			}

            /// <summary>
            /// Width left over after the row, a vertical scroll bar and one pixel. Example: a
            /// 240-pixel control with 200-pixel rows and a 16-pixel bar leaves 23.
            /// </summary>
            public int UnusedColumnWidth
			{
                get { this.ListData.CalculateRowSize(); return this.Width - (this.ListData.RowSize.Width + this.ListData.VScrollWidth + 1); }
			}

			public bool SingleClickActivation
			{
				get { return this.ListData.SingleClickActivation; }
				set { this.ListData.SingleClickActivation = value; }
			}
		        
			/// <summary>
			/// The color setters change the shared brushes in place without repainting; rows
			/// already in the bitmap keep their old colors until they are painted again.
			/// </summary>
			public override Color ForeColor
			{
                get { return this.ListData.BrushFore.Color; }
                set { this.ListData.BrushFore.Color = value; }
			}

			/// <summary>
			/// Invalidates because the border is drawn in OnPaint.
			/// </summary>
			public Color BorderColor
			{
                get { return this.PenBorder.Color; }
				set { this.PenBorder.Color = value; this.Invalidate(); }
			}

            public override Color BackColor
			{
				get { return this.ListData.BrushBack.Color; }
                set { this.ListData.BrushBack.Color = value; }
			}

            public Color BackColorAlt
			{
				get { return this.ListData.BrushBackAlt.Color; }
                set { this.ListData.BrushBackAlt.Color = value; }
			}

			public Color HighlightBackColor
			{
				get { return this.ListData.BrushHighlightBack.Color; }
				set { this.ListData.BrushHighlightBack.Color = value; }
			}

			public Color HighlightForeColor
			{
				get { return this.ListData.BrushHighlightFore.Color; }
				set { this.ListData.BrushHighlightFore.Color = value; }
			}

			/// <summary>
			/// Setting columns does not recompute the row size; setting List or calling
			/// OnNewContents afterwards does.
			/// </summary>
			public RENBEBEX.Classes.Table.Columns Columns
			{
				get { return this.ListData.Columns; } 
				set { this.ListData.Columns = value; }
			}

			public bool ShouldSerializeColumns()
			{
				return false;
			}

            /// <summary>
            /// An empty list is treated as null. A non-empty list switches to list mode and gets
            /// fresh row-position arrays sized to its count; clearing the list turns list mode
            /// blank but leaves helper mode alone. OnNewContents then resets selection and
            /// scrolling and paints.
            /// </summary>
            public RENBEBEX.Classes.Table.List List
			{
				get { return this.ListData.List; }
                set
                {
                    if (value != null)
                    {
                        if (value.Count <= 0)
                            this.ListData.List = null;
                        else
                            this.ListData.List = value;
                    }
                    else
                        this.ListData.List = null;
					
                    if (this.ListData.List != null)
                    {
                        this.ListData.PainterType = PainterTypes.List;

                        this.ListData.iNumRows = this.ListData.List.Count;
                        this.ListData.iARowY = new int[this.ListData.List.Count];
                        this.ListData.bARowHeightVerified = new bool[this.ListData.List.Count];
                    }
                    else
                    {
                        if (this.ListData.PainterType == PainterTypes.List)
                        {
                            this.ListData.PainterType = PainterTypes.Blank;
                        }
                    }
                    this.OnNewContents();
				}
			}

			public bool ShouldSerializeList()
			{
				return false;
			}


            /// <SUMMARY>Used for those cases when we need to load more rows in the datasource while the list is being shown.  Call this at when you set up the list contents.
            /// When the row shown becomes TriggerRow, this listbox will call the ListRequestor.  Note, if the user is shown rows from 1-10, row 11+ is not shown, and you
            /// want to require the user to load more rows to see 11+, this function will cause the list to call ListRequestor after row 11 is shown.
            /// </SUMMARY>
            public void SetAdditionalRowsAvailable(int TriggerRow, EventHandler ListRequestor)
            {
                // The requestor fires at most once: AfterPaint clears it before calling it, so the
                // handler must call this again after loading more rows.
                this.ListData.TriggerRow = TriggerRow;
                this.ListData.ListRequestor = ListRequestor;
            }
            

            /// <SUMMARY>Adds all entries from list ListNew to the current one</SUMMARY>
            public void AddList(RENBEBEX.Classes.Table.List ListNew)
            {
                // A null list is ignored; with no current list the new one is simply set, which
                // resets the view.
                if (ListNew == null)
                    return;
                if (this.ListData.List == null)
                {
                    this.List = ListNew;
                    return;
                }

                // Appends in place and grows both row arrays keeping the computed positions; the
                // new slots lie beyond iLastYRow and are estimated when reached.
                this.ListData.List.AddRange(ListNew);
                this.ListData.iNumRows = this.ListData.List.Count;

                int[] NewArray = new int[this.ListData.List.Count];
                this.ListData.iARowY.CopyTo(NewArray, 0);
                this.ListData.iARowY = NewArray;

                bool[] NewArrayBool = new bool[this.ListData.List.Count];
                this.ListData.bARowHeightVerified.CopyTo(NewArrayBool, 0);
                this.ListData.bARowHeightVerified = NewArrayBool;

                // Repaints at the current scroll position with reuse suppressed so the new rows
                // and the new data size show up.
                this.RepaintScreen(); //no skip
            }
			#endregion

            #region User Events
            /// <summary>
            /// Updates the shared control size and lays out the scroll bars and panel for it; no
            /// new row paint is requested here.
            /// </summary>
            protected override void OnResize(EventArgs e)
			{
				this.ListData.ControlSize.Width  = this.Width;
				this.ListData.ControlSize.Height = this.Height;
				this.SetScrollControls();
				this.Invalidate();
			}
            /// <summary>
            /// Draws only the border; the panel paints the contents.
            /// </summary>
            protected override void OnPaint(PaintEventArgs pe)
            {
                base.OnPaint(pe);

                Graphics grfx = pe.Graphics;
                //draw only the border
                if (ListData.BorderStyle == System.Windows.Forms.BorderStyle.FixedSingle)
                {
                    // Width - 1 and Height - 1 keep the outline inside the control, since a
                    // rectangle outline covers one pixel more than its size.
                    grfx.DrawRectangle(this.PenBorder, 0, 0, this.Width-1, this.Height-1);
                    return;
                }
                if (ListData.BorderStyle == System.Windows.Forms.BorderStyle.Fixed3D)
                {
                    grfx.DrawRectangle(this.PenBorder, this.ClientRectangle);
                }
            }
			#endregion

			#region Focus Handling
			///<SUMMARY>sets the listbox to not call lose focus event</SUMMARY>
			public void SetSuppressLostFocus(bool bSuppressLostFocus)
			{
				this.bSuppressLostFocus = bSuppressLostFocus;
			}
			#endregion

			#region Focus Events
            /// <summary>
            /// bHasFocus is true while the panel or either scroll bar holds the focus; it backs the
            /// Focused property below, which hides the base one.
            /// </summary>
            private bool bHasFocus = false;
            private bool bSuppressLostFocus = false;
			protected new bool Focused
			{
				get { return this.bHasFocus; }
			}
			
			private void CheckFocus(object sender, System.EventArgs e)
			{
				this.CheckFocus(e);
			}
			/// <summary>
			/// Focus given to the control moves on to the panel; the base GotFocus is raised from
			/// CheckFocus instead.
			/// </summary>
			protected override void OnGotFocus(EventArgs e)
			{
                this.PanelData.Focus();
			}
			protected override void OnLostFocus(EventArgs e)
			{
				this.CheckFocus(e);
			}
			/// <summary>
			/// Recomputes the composite focus and raises the base GotFocus or LostFocus only when
			/// it changes, so moving between the panel and a scroll bar raises nothing. While
			/// bSuppressLostFocus is set, LostFocus is not raised, though bHasFocus still becomes
			/// false.
			/// </summary>
			protected void CheckFocus(EventArgs e)
			{
				bool bHadFocus = this.bHasFocus;
				this.bHasFocus = true;
				if (!this.PanelData.Focused && !this.HScroll.Focused && !this.VScroll.Focused)
				{
					this.bHasFocus = false;
				}

				//we've had no change
				if (this.bHasFocus == bHadFocus)   return;
				
				//we've gotten focus
				if (this.bHasFocus) {
					base.OnGotFocus(e);
					return;
				}
				if (this.bSuppressLostFocus) return;
				//now we've lost focus
				base.OnLostFocus(e);
			}
			#endregion

            #region PanelData Events
            /// <summary>
            /// Moves the cursor row with the arrow and page keys, unhighlighting the old row and
            /// selecting the new one, which also scrolls it into view; Return acts like a tap
            /// through ClickItem. Every key is marked handled.
            /// </summary>
            private void PanelData_KeyDown(object sender, KeyEventArgs e)
			{
				switch (e.KeyCode)
				{
					case Keys.Return:
						if (this.iCursorRow >= 0)
						{
							this.ClickItem(this.iCursorRow);
						}
						break;
					case Keys.Down:
						if (this.ListData.List != null && this.iCursorRow < this.ListData.List.Count - 1)
						{
							if (this.iCursorRow >= 0)
							{
								this.UnselectRow(this.iCursorRow, true);
							}
							++this.iCursorRow;
							this.SelectRow(this.iCursorRow);
						}
						break;
					case Keys.Up:
						if (this.ListData.List != null && this.iCursorRow > 0)
						{
							if (this.iCursorRow >= 0)
							{
								this.UnselectRow(this.iCursorRow, true);
							}
							--this.iCursorRow;
							this.SelectRow(this.iCursorRow);
						}
						break;
                    // Page Up: moves up one view height from the cursor row's bottom and selects
                    // the row covering that Y.
                    case Keys.Prior:
                        if (this.ListData.List != null && this.iCursorRow > 0)
                        {
                            this.UnselectRow(this.iCursorRow, true);
                            int iPageUpY  = this.ListData.iARowY[this.iCursorRow] - this.ListData.ViewRect.Height;
                            int iPageUpRow = this.ListData.GetRowFromY(iPageUpY);
                            this.iCursorRow = iPageUpRow;
                            this.SelectRow(this.iCursorRow);
                        }
                        break;
                    // Page Down: adds the view height to the cursor row's top, clamped to the last
                    // row. Example with 15-pixel rows and a 90-pixel view: cursor row 3 has its
                    // top at 45, and 45 + 90 = 135 lands on row 8, which spans 120 to 135.
                    case Keys.Next:
                        if (this.ListData.List != null && this.iCursorRow < this.ListData.List.Count - 1)
                        {
                            if (this.iCursorRow >= 0)
                            {
                                this.UnselectRow(this.iCursorRow, true);
                            }
                            int iPageDownY = this.ListData.ViewRect.Height;
                            if (this.iCursorRow > 0)
                            {
                                iPageDownY += this.ListData.iARowY[this.iCursorRow-1];
                            }
                            int iPageDownRow = this.ListData.GetRowFromY(iPageDownY);
                            if (iPageDownRow >= this.ListData.List.Count)
                                iPageDownRow = this.ListData.List.Count -1;
                            this.iCursorRow = iPageDownRow;
                            this.SelectRow(this.iCursorRow);
                        }
                        break;
					case Keys.Right:
						break;
				}
                //ignore the key pressed so misc tabs don't run
				e.Handled = true;
			}

            /// <summary>
            /// Paints according to PainterType. In list mode it fills the parts of the view outside
            /// the bitmap's painted band, copies the DataRect part of the bitmap into ViewRect,
            /// then overlays each highlight; before the first bitmap exists nothing is drawn.
            /// </summary>
            private void PanelData_Paint(object sender, PaintEventArgs pe)
            {
                Graphics grfx = pe.Graphics;
                switch (this.ListData.PainterType)
                {
                    case PainterTypes.Blank:
                        grfx.FillRectangle(this.ListData.BrushBack, pe.ClipRectangle);
                        break;
                    case PainterTypes.Helper:
                        Rectangle rectText = new Rectangle(this.ListData.ViewRect.X + this.ListData.MarginLeft,
                                                           this.ListData.ViewRect.Y + this.ListData.MarginTop,
                                                           this.ListData.ViewRect.Width - (this.ListData.MarginLeft + this.ListData.MarginRight),
                                                           this.ListData.ViewRect.Height - (this.ListData.MarginTop + this.ListData.MarginBottom));
                        grfx.FillRectangle(this.ListData.BrushBack, pe.ClipRectangle);
                        grfx.DrawString(this.ListData.HelperText, this.Font, this.ListData.BrushFore, rectText);
                        break;
                    case PainterTypes.List:
                        if (this.ListData.bmp != null)
                        {
                            //blank out what the bitmap doesn't cover
                            if (this.ListData.iYBmpDrawnStart - this.ListData.DataRect.Y > 0)
                            {
                                grfx.FillRectangle(this.ListData.BrushBack, 0, 0, this.ListData.ViewRect.Width, this.ListData.iYBmpDrawnStart - this.ListData.DataRect.Y);
                            }
                            // Band edges are turned into view coordinates by subtracting
                            // DataRect.Y. Example: a band ending at 100 with DataRect.Y 20 leaves
                            // everything below 80 to be filled.
                            if (this.ListData.iYBmpDrawnEnd - this.ListData.DataRect.Y < this.ListData.ViewRect.Height)
                            {
                                grfx.FillRectangle(this.ListData.BrushBack, 0, this.ListData.iYBmpDrawnEnd - this.ListData.DataRect.Y, this.ListData.ViewRect.Width, this.ListData.ViewRect.Height);
                            }
                            // Source and destination are the same size, so this is a plain offset
                            // copy that applies both scroll offsets.
                            grfx.DrawImage(this.ListData.bmp, this.ListData.ViewRect, this.ListData.DataRect, GraphicsUnit.Pixel);

                            // Highlights are drawn after the rows so they cover them.
                            for (int i = 0; i < this.lstSelected.Count; ++i)
                            {
                                ((RowHighlighter)this.lstSelected[i]).DrawRow(grfx);
                            }
                        }
                        break;
                }
            }
            #endregion

            #region Contents Functions
            /// <summary>
            /// Switches to helper mode and drops the list; the text is painted with the control's
            /// font inside the margins.
            /// </summary>
            public void DisplayHelperText(string strHelperText)
            {
                this.ListData.PainterType = PainterTypes.Helper;
                this.ListData.HelperText = strHelperText;
                this.ListData.List = null;
                this.OnNewContents();
            }

            /// <summary>
            /// Resets selection, cursor, scroll position and row positions for new contents. In
            /// list mode with columns it recomputes the row size and paints from the top; otherwise
            /// it only lays out the scroll bars and updates.
            /// </summary>
            public void OnNewContents()
            {
                this.UnselectAll();
                this.iCursorRow = -1;
                // Outside list mode the row arrays are discarded; in list mode they are kept.
                if (this.ListData.PainterType != PainterTypes.List)
                {
                    this.ListData.iNumRows = 0;
                    this.ListData.iARowY = null;
                    this.ListData.bARowHeightVerified = null;
                }
                this.ListData.bUseHScroll = false;
                this.ListData.bUseVScroll = false;

                this.ListData.DataRect.X = 0;
                this.ListData.DataRect.Y = 0;

                this.ListData.iStartYActual = 0;

                // Clearing iLastYRow makes every row position an estimate again, so old array
                // contents are ignored.
                lock (this.ListData.RowHeightLock)
                {
                    this.ListData.iLastYRow = -1;
                }


                if (this.ListData.Columns != null && this.ListData.List != null && this.ListData.PainterType == PainterTypes.List)
                {
                    this.ListData.CalculateRowSize();
                    // Reuse is suppressed because the old bitmap shows earlier contents.
                    this.Painter.RequestPaint(0, true);
                }
                else
                {
                    this.SetScrollControls();
                    this.Update();
                }
            }

            /// <summary>
            /// Full repaint at the current scroll position without reusing the old bitmap;
            /// AfterPaint then rebuilds every highlight.
            /// </summary>
            public void RepaintScreen()
            {
                this.Painter.RequestPaint(this.ListData.iStartYActual, true);
            }
            #endregion

            #region ViewScreenPainter Thread Code
            //the shared list data
            private ListControlData ListData = null;
            //the painter object
            ViewScreenPainter   Painter = null;

            /// <summary>
            /// Called by the painter after each paint: lays out the scroll bars for the new data
            /// size, builds pending or stale highlights, fires the more-rows request once the
            /// trigger row has been drawn, then invalidates the panel and asks for an immediate
            /// update.
            /// </summary>
            internal void AfterPaint(bool bSuppressReuseBmp)
            {
                this.SetScrollControls();
                for (int i = 0; i < this.lstSelected.Count; ++i)
                {
                    ((RowHighlighter)this.lstSelected[i]).VerifyBuild(bSuppressReuseBmp);
                }
                // Example: with TriggerRow 10, a paint whose last drawn row is 12 calls the
                // requestor, while one ending at row 9 does not.
                if (this.ListData.TriggerRow != -1 && this.ListData.ListRequestor != null && this.ListData.iLastRowDrawn >= this.ListData.TriggerRow)
				{   //we have enough rows to request a new disk read of additional rows
                    EventHandler ListRequestor = this.ListData.ListRequestor;
                    //we don't want an infinite loop of callbacks, the body code has to request the change
                    this.ListData.ListRequestor = null;
					if (ListRequestor != null) {
						ListRequestor(this, new EventArgs());
					}
				}

                this.PanelData.Invalidate();
                this.Update();
            }
            #endregion

            #region PanelData Mouse Events
            /// <summary>
            /// True for points inside the panel; the right and bottom edges count as outside.
            /// </summary>
            public bool PanelData_ContainsPoint(Point Location)
            {
                if (Location.X < 0) return false;
                if (Location.X >= this.PanelData.Width ) return false;
                if (Location.Y < 0) return false;
                if (Location.Y >= this.PanelData.Height) return false;
                return true;
            }

            /// <summary>
            /// Selects the tapped row at once and remembers it, so that the matching mouse up does
            /// not activate a row that was only just selected. Then it passes the tap to the tapped
            /// column in cell-relative coordinates; a column that sets Cancel has handled the tap.
            /// </summary>
            public void PanelData_MouseDown(object sender, MouseEventArgs e)
            {
                if(e.Button != MouseButtons.Left)
                    return;
                // The mark and the handled flag are reset first so nothing from the previous tap
                // carries over.
                this.iMarkOnMouseUpRow = -1;
                this.bColumnHandledTap = false;

                this.PanelData.Focus();

                if (this.ListData.PainterType != PainterTypes.List || this.ListData.List == null)
                    return;

                // Panel coordinates become data coordinates by adding the vertical scroll position
                // and the horizontal offset.
                int iY    = e.Y + this.ListData.iStartYActual;
                int iRow  = this.ListData.GetRowFromY(iY);
                RENBEBEX.Classes.Table.Row  Row = this.ListData.List[iRow];
                int iX    = e.X + this.ListData.DataRect.X;
                int iCol  = this.ListData.GetColumnFromX(iX, Row.Columns);

                // Only a row that was not yet selected is marked, so releasing on an already
                // selected row activates it.
                if (Row.Selectable)
                {
                    this.iCursorRow = iRow;
                    if (!this.IsSelected(iRow))
                    {
                        this.iMarkOnMouseUpRow = iRow;
                        this.SelectRow(iRow);
                    }
                }

                if (iCol >= 0)
                {   //we've clicked on a column
                    RENBEBEX.Classes.Table.ColumnMouseEventArgs ColumnMouseEventArgs = new RENBEBEX.Classes.Table.ColumnMouseEventArgs(e.Button, iX, iY, this.ListData.List, iRow, this.ListData.Graphics, this.Font, this);

                    // The column gets cell-relative coordinates: its start x and the row's top,
                    // the bottom of the row above, are subtracted.
                    ColumnMouseEventArgs.X -= this.ListData.GetXFromColumn(iCol, Row.Columns);
                    ColumnMouseEventArgs.Y -= this.ListData.GetYFromRow(iRow-1);
                    
                    RENBEBEX.Classes.Table.ColumnBase Column;
                    if (Row.Columns == null)
                    {
                        Column = this.ListData.Columns[iCol];
                    }
                    else
                    {
                        Column = Row.Columns[iCol];
                    }
                    // A column that sets Cancel ends the tap here and blocks activation at mouse
                    // up.
                    Column.OnColumnMouseEvent(this, ColumnMouseEventArgs);
                    if(ColumnMouseEventArgs.Cancel)
                    {
                        this.bColumnHandledTap = true;
                        return;
                    }
                }
            }

            /// <summary>
            /// Dragging with the button down selects each selectable row passed over and marks it,
            /// so releasing on it does not activate it.
            /// </summary>
            public void PanelData_MouseMove(object sender, MouseEventArgs e)
            {
                if (e.Button != MouseButtons.Left)
                    return;

                if (this.ListData.PainterType != PainterTypes.List || this.ListData.List == null)
                    return;

                int iY    = e.Y + this.ListData.iStartYActual;
                int iRow  = this.ListData.GetRowFromY(iY);
                RENBEBEX.Classes.Table.Row  Row = this.ListData.List[iRow];
                int iX    = e.X + this.ListData.DataRect.X;
                int iCol  = this.ListData.GetColumnFromX(iX, Row.Columns);

                if (Row.Selectable)
                {
                    this.iCursorRow = iRow;
                    if (!this.IsSelected(iRow))
                    {
                        this.iMarkOnMouseUpRow = iRow;
                        this.SelectRow(iRow);
                    }
                }
            }
            
            /// <summary>
            /// A release outside the panel cancels the tap. With SingleClickActivation, any
            /// selectable row activates. Otherwise it activates only if the row was already
            /// selected when the tap began. A tap that a column handled activates nothing.
            /// </summary>
            public void PanelData_MouseUp(object sender, MouseEventArgs e)
            {
                if (e.Button != MouseButtons.Left)
                    return;

                // A release outside the panel clears the mark; here a release exactly on the right
                // or bottom edge still counts as inside.
                if (e.X < 0 || e.X > this.PanelData.Width)
                {
                    this.iMarkOnMouseUpRow = -1;
                    return;
                }
                if (e.Y < 0 || e.Y > this.PanelData.Height)
                {
                    this.iMarkOnMouseUpRow = -1;
                    return;
                }

                if (this.ListData.PainterType != PainterTypes.List || this.ListData.List == null)
                    return;

                //we'll resend a clicked message if you click a selected
                int iY    = e.Y + this.ListData.iStartYActual;
                int iRow  = this.ListData.GetRowFromY(iY);
                RENBEBEX.Classes.Table.Row  Row = this.ListData.List[iRow];

                if (!Row.Selectable || this.bColumnHandledTap)    return;

                if (this.ListData.SingleClickActivation)
                {   //one click is all that's needed
                    this.OnItemActivated(new ItemEventArgs(iRow));
                    return;
                }
                // The row marked at mouse down or during a drag was only just selected, so
                // releasing on it does nothing; a release on any other selectable row activates
                // it.
                if (iRow != this.iMarkOnMouseUpRow)
                {
                    this.OnItemActivated(new ItemEventArgs(iRow));
                }
            }

            /// <summary>
            /// Used for Return: the first call selects the row and a second call on the now
            /// selected row raises ItemActivated; unselectable rows are ignored.
            /// </summary>
            public void ClickItem(int iRowPointer)
            {
                RENBEBEX.Classes.Table.Row  Row = this.ListData.List[iRowPointer];
                if (!Row.Selectable)    return;

                this.iCursorRow = iRowPointer;
                if (this.IsSelected(iRowPointer))
                {
                    this.OnItemActivated(new ItemEventArgs(iRowPointer));
                    return;
                }
                this.SelectRow(iRowPointer);
            }
            #endregion

            #region Events
            /// <SUMMARY>
            /// This event is fired when SelectedItem property has changed.
            /// </SUMMARY>
            public event EventHandler SelectedIndexChanged;

            /// <SUMMARY>
            /// This event is fired when a selected item is clicked.
            /// </SUMMARY>
            public event EventHandler ItemActivated;

            /// <summary>
            /// ItemEventArgs carries the row index; a negative index means the selection was
            /// cleared.
            /// </summary>
            protected virtual void OnSelectedIndexChanged(ItemEventArgs e)
            {
                if (this.SelectedIndexChanged != null)
                {
                    this.SelectedIndexChanged(this, e);
                }
            }

            protected virtual void OnItemActivated(ItemEventArgs e)
            {
                if (this.ItemActivated != null)
                {
                    this.ItemActivated(this, e);
                }
            }
            #endregion

            #region Selection/Highlight
            /// <summary>
            /// Row the keyboard moves from, set by taps and key presses; -1 when no row has the
            /// cursor.
            /// </summary>
            int iCursorRow = -1;
			/// <SUMMARY>ArrayList of current highlighter objects in screen</SUMMARY>
			private System.Collections.ArrayList lstSelected = new System.Collections.ArrayList();
            /// <SUMMARY>Unused RowHighlighter objects kept here for reuse</SUMMARY>
			private System.Collections.Stack lstUnselected = new System.Collections.Stack();
            ///<SUMMARY>Row selected at MouseDown, which is not activated at MouseUp</SUMMARY>
            int iMarkOnMouseUpRow = -1;
            bool bColumnHandledTap = false;

			/// <SUMMARY>
			/// Returns the rowPointer for the selected Row (0 based).
			/// </SUMMARY>
			public int SelectedRow
			{
				// The row of the first highlight in the selection list, or -1 when nothing is
				// selected.
				get
				{
					int iSelectedRow = -1;
					if (this.lstSelected.Count > 0) {
						iSelectedRow = ((RowHighlighter) this.lstSelected[0]).GetRowPointer();
					}
					return iSelectedRow;
				}

				// Setting selects that row and scrolls it into view; a negative value clears the
				// selection.
				set
				{
					this.SelectRow(value);
				}
			}

			/// <SUMMARY>
			/// Tells whether the Row at iRowPointer is highlighted.
			/// </SUMMARY>
			public bool IsSelected(int iRowPointer)
			{
				bool bIsDrawn = false;
				RowHighlighter Highlighter;
				for (int i = 0; i < this.lstSelected.Count; ++i)
				{
					Highlighter = (RowHighlighter) this.lstSelected[i];
					if (Highlighter.GetRowPointer() == iRowPointer)
					{
						bIsDrawn = true;
						break;
					}
				}
				return bIsDrawn;
			}

			/// <summary>
			/// Defaults to scrolling the row into view and repainting.
			/// </summary>
			public void SelectRow(int iRowPointer)
			{
				this.SelectRow(iRowPointer, true, false);
			}

			/// <SUMMARY>
			/// Highlights a specified Row (0 based).
			/// </SUMMARY>
			public void SelectRow(int iRowPointer, bool bEnsureVisible, bool bSuppressUpdate)
			{
				// A negative index clears the selection and still raises SelectedIndexChanged with
				// that index.
				if (iRowPointer < 0)
				{
					this.UnselectAll(bSuppressUpdate);
					OnSelectedIndexChanged(new ItemEventArgs(iRowPointer));
					return;
				}

				// No list or a null row returns quietly; unselectable rows and SelectType None are
				// ignored too, all without raising the event.
				RENBEBEX.Classes.Table.Row Row = null;
				if (this.ListData.List != null)
				{
					Row = this.ListData.List[iRowPointer];
				}
				if (Row == null) 
				{
					return;
				}
				if (!Row.Selectable) return;
				if (this.ListData.SelectType == ListBoxSelectTypes.None) return;

				// Single selection clears the old highlight without repainting, since the panel is
				// invalidated once at the end.
				if (this.ListData.SelectType == ListBoxSelectTypes.Single)
				{
					this.UnselectAll(true);
				}
				
				RowHighlighter Highlighter;
				
				// A pooled highlighter is reused when one is free, keeping its bitmap.
				if (this.lstUnselected.Count > 0) {
					Highlighter = (RowHighlighter) this.lstUnselected.Pop();
				} else {
					Highlighter = new RowHighlighter(this);
				}
				this.lstSelected.Add(Highlighter);

				// Builds the highlight now if the row's position is known, otherwise after the
				// next paint.
				Highlighter.BuildHighlightBmp(iRowPointer, Row);

				this.OnSelectedIndexChanged(new ItemEventArgs(iRowPointer));
				if (bEnsureVisible)
				{
					this.ScrollTo(iRowPointer);
				}
				if (!bSuppressUpdate)
					this.PanelData.Invalidate();
			}

			public void UnselectRow(int iRowPointer)
			{
				this.UnselectRow(iRowPointer, false);
			}

			/// <summary>
			/// Removes the highlight for a row and returns it to the pool. After a full loop
			/// without a match, Highlighter holds the last entry examined, so the second row check
			/// decides whether anything is removed.
			/// </summary>
			public void UnselectRow(int iRowPointer, bool bSuppressUpdate)
			{
				RowHighlighter Highlighter = null;
				int i;
				for (i = 0; i < this.lstSelected.Count; ++i)
				{
					Highlighter = (RowHighlighter) this.lstSelected[i];
					if (Highlighter.GetRowPointer() == iRowPointer)
					{
						break;
					}
				}
				if (Highlighter == null) return;

				if (Highlighter.GetRowPointer() == iRowPointer)
				{
					this.lstSelected.RemoveAt(i);
					this.lstUnselected.Push(Highlighter);
					if (!bSuppressUpdate)
						this.PanelData.Invalidate();
				}
			}

			public void UnselectAll()
			{
				this.UnselectAll(false);
			}

			/// <SUMMARY>
			/// Unhighlights all the selected Rows.
			/// </SUMMARY>
			public void UnselectAll(bool bSuppressUpdate)
			{
				RowHighlighter Highlighter;
				// All highlights go back to the pool before the list is cleared, so their bitmaps
				// are kept for reuse.
				for (int i = 0; i < this.lstSelected.Count; ++i)
				{
					Highlighter = (RowHighlighter) this.lstSelected[i];
					this.lstUnselected.Push(Highlighter);
				}
				this.lstSelected.Clear();
				if (!bSuppressUpdate)
					this.PanelData.Invalidate();
			}
			#endregion
            #region Scrolling
            /// <SUMMARY>
            /// Ensure that undrawn rows are drawn.
            /// </SUMMARY>
            public void ScrollTo(int iRowPointer)
			{
                // Before the first layout the view has no height, so nothing is scrolled.
                if (this.ListData.ViewRect.Height == 0)
                    return; //we don't have a height assigned
                int iTopOfDesiredRowY;
                // The row's top is the bottom of the row above; either end may be an estimate for
                // rows not yet painted.
                if (iRowPointer > 0)
                    iTopOfDesiredRowY = this.ListData.GetYFromRow(iRowPointer-1);
                else
                    iTopOfDesiredRowY = 0;
                int iBottomOfDesiredRowY = this.ListData.GetYFromRow(iRowPointer);

                // A row above the view is aligned to the top; setting Value raises ValueChanged,
                // which repaints.
                if (iTopOfDesiredRowY < this.ListData.iStartYActual)
                {
                    this.VScroll.Value = iTopOfDesiredRowY;
                    return;
                }
                // A row below the view is aligned to the bottom. Example: a 90-pixel view at 0 and
                // a row ending at 135 give Value 45.
                if (iBottomOfDesiredRowY > this.ListData.iStartYActual + this.ListData.ViewRect.Height)
                {
                    this.VScroll.Value = iBottomOfDesiredRowY - this.ListData.ViewRect.Height;
                }
			}
            #endregion

            #region Scroll Events
            /// <summary>
            /// Horizontal scrolling only moves the source rectangle, since the bitmap holds the
            /// full row width, so the panel is just invalidated.
            /// </summary>
            private void HScroll_ValueChanged(object sender, EventArgs e)
			{
				if (this.ListData.PainterType == PainterTypes.List)
				{
                    this.ListData.DataRect.X = this.HScroll.Value;
				    this.PanelData.Focus();
				    this.PanelData.Invalidate();
				}
			}

            /// <summary>
            /// Vertical scrolling moves the start Y and repaints with reuse allowed, so only rows
            /// newly in view are painted.
            /// </summary>
            private void VScroll_ValueChanged(object sender, EventArgs e)
			{
                if (this.ListData.PainterType == PainterTypes.List)
				{
                    this.ListData.SetScrollStartY(this.VScroll.Value);
                    this.Painter.RequestPaint(this.ListData.iStartYActual, false);
                    this.PanelData.Focus();
				}
			}


            /// <summary>
            /// Recomputes the view and which bars are needed, then configures and places each bar
            /// and sizes the panel to the view; each property is written only when it differs from
            /// the wanted value.
            /// </summary>
            private void SetScrollControls()
            {
                this.ListData.CalculateViewSize();

                //HScroll
                if (this.ListData.bUseHScroll) {
                    if (this.ListData.DataRect.X != this.HScroll.Value)
                        this.HScroll.Value = this.ListData.DataRect.X;
                    if (this.ListData.ViewRect.Width != this.HScroll.LargeChange)
                        this.HScroll.LargeChange = this.ListData.ViewRect.Width;
                    // Maximum is the data width minus one so that, with LargeChange at the view
                    // width, the offset can reach data width minus view width.
                    if (this.ListData.DataSize.Width-1 != this.HScroll.Maximum)
                        this.HScroll.Maximum = this.ListData.DataSize.Width-1;
                    if (this.HScroll.SmallChange != 10)
                        this.HScroll.SmallChange = 10;

                    Point ptScroll = new Point(0, this.Size.Height - this.ListData.VScrollWidth);
                    if (this.HScroll.Location != ptScroll)
                        this.HScroll.Location = ptScroll;

                    Size szScroll;
                    // When both bars show, the horizontal bar ends where the vertical one begins,
                    // plus one pixel.
                    if (this.ListData.bUseVScroll)
                        szScroll = new Size(this.Size.Width - this.ListData.VScrollWidth+1, this.ListData.HScrollHeight);
                    else
                        szScroll = new Size(this.Size.Width, this.ListData.HScrollHeight);
                    if (this.HScroll.Size != szScroll)
                        this.HScroll.Size = szScroll;

                    this.HScroll.Visible = true;
                } else {
                    this.HScroll.Visible = false;
                }

                //VScroll
                if (this.ListData.bUseVScroll) {
                    // Writing Value when it differs raises ValueChanged and so a repaint at that
                    // position.
                    if (this.VScroll.Value != this.ListData.iStartYActual)
                        this.VScroll.Value = this.ListData.iStartYActual;
                    if (this.VScroll.LargeChange != this.ListData.ViewRect.Height)
                        this.VScroll.LargeChange = this.ListData.ViewRect.Height;
                    // With Maximum at size - 1 and LargeChange at the view height, the highest
                    // reachable Value is data height minus view height. Example: data 1510 tall
                    // and a 90-pixel view allow tops from 0 to 1420.
                    if (this.VScroll.Maximum != this.ListData.DataSize.Height-1)
                        this.VScroll.Maximum = this.ListData.DataSize.Height-1;
                    if (this.VScroll.SmallChange != 10)
                        this.VScroll.SmallChange = 10;

                    Point ptScroll = new Point(this.Size.Width - this.ListData.VScrollWidth, 0);
                    if (this.VScroll.Location != ptScroll)
                        this.VScroll.Location = ptScroll;

                    Size szScroll;
                    if (this.ListData.bUseHScroll)
                        szScroll = new Size(this.ListData.VScrollWidth, this.Size.Height-this.ListData.HScrollHeight + 1);
                    else
                        szScroll = new Size(this.ListData.VScrollWidth, this.Size.Height);
                    if (this.VScroll.Size != szScroll)
                        this.VScroll.Size = szScroll;

                    this.VScroll.Visible = true;
                } else {
                    this.VScroll.Visible = false;
                }

                // The panel covers exactly the view area, so its coordinates are view coordinates.
                this.PanelData.Width = this.ListData.ViewRect.Width;
                this.PanelData.Height = this.ListData.ViewRect.Height;
            }
            #endregion
		}
	}
}
