/*
 * Clickable image control that paints its own background colour and bitmap. The bitmap comes from
 * a name resolved by ImageLoader or from the Image property. ResetDrawArea turns SizeLogic,
 * ImageAlignment and the control size into a source rectangle in the bitmap and a target rectangle
 * on the control, and OnPaint uses both rectangles. The mouse handlers track a press state that
 * selects the pressed background colour and decides when a click is performed. PerformOnClick can
 * suspend the validations of a top-level FormExt around the click.
 */
namespace RENBEBEX.Classes.Controls
{
    using System;
    using System.Drawing;
    using System.Resources;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;

    public class PictureBoxExt : Control
    {
        private const PictureBoxExtSizeLogic SizeLogicDefault = PictureBoxExtSizeLogic.Normal;
        private const ContentAlignmentExt ImageAlignmentDefault = ContentAlignmentExt.TopLeft;

        /// <summary>
        /// Source rectangle inside the bitmap, in pixels; ResetDrawArea sets it and OnPaint copies
        /// this part of the image.
        /// </summary>
        private Rectangle BmpArea = new Rectangle(0, 0, 0, 0);
        private SolidBrush brushBackground = new SolidBrush(Color.White);
        private SolidBrush brushBackgroundDisabled = new SolidBrush(Color.White);
        private SolidBrush brushBackgroundDown = new SolidBrush(Color.White);
        /// <summary>
        /// Target rectangle on the control that BmpArea is drawn into; when its size differs from
        /// BmpArea the image is scaled.
        /// </summary>
        private Rectangle DrawArea = new Rectangle(0, 0, 0, 0);
        private ContentAlignmentExt m_ImageAlignment = ContentAlignmentExt.TopLeft;
        private string m_ImageName = "";
        private PictureBoxExtSizeLogic m_SizeLogic;
        private bool m_AutoFocus = true;
        /// <summary>
        /// Bitmap actually painted. In the designer it is the bitmap loaded through ImageName when
        /// one resolved, otherwise the one assigned through Image; at run time it is whatever Image
        /// was last set to.
        /// </summary>
        private Bitmap m_Image;
        private Bitmap m_ImageFromBmp;
        private Bitmap m_ImageFromProperty;
        private bool m_SuppressValidation;
        private int m_TagNumber = -1;
        private bool m_Flash;
        /// <summary>
        /// Press state: 0 when no press is tracked, 1 while pressed with the pointer inside the
        /// client area, 2 while pressed with the pointer outside it.
        /// </summary>
        protected int iMouseDown;

        public event PaintEventHandler PaintEvent;

        public PictureBoxExt()
        {
            this.BackColor = Color.White;
        }

        public bool AutoFocus
        {
            get { return this.m_AutoFocus; }
            set { this.m_AutoFocus = value; }
        }

		/// <summary>
		/// The colour is kept in the brush OnPaint fills with when the control is enabled, not
		/// pressed and not flashing.
		/// </summary>
		public override Color BackColor
		{	
			get{return this.brushBackground.Color;}
			set
			{
				this.brushBackground.Color = value;
			}
		}

		public PictureBoxExtSizeLogic SizeLogic
		{
			get{return this.m_SizeLogic;}
			set
			{
				// With ResizeControl the control first takes the image size, which raises
				// OnResize; the draw area is then recomputed for the new logic.
				this.m_SizeLogic = value;
				if(this.m_SizeLogic == PictureBoxExtSizeLogic.ResizeControl)
				{
					this.SizeControlToImage();
				}
				if(this.m_Image != null)
				{
					this.ResetDrawArea();
					this.Invalidate();
				}
			}
		}

		/// <summary>
		/// The ShouldSerialize and Reset pair follows the designer naming convention, so only a
		/// non-default value is written to designer code.
		/// </summary>
		public bool ShouldSerializeSizeLogic()
		{
			return (m_SizeLogic == PictureBoxExtSizeLogic.Normal ? false : true);
		}

		public void ResetSizeLogic()
		{
			m_SizeLogic = PictureBoxExtSizeLogic.Normal;
		}

		public Color BackColorDown
		{
			get{return this.brushBackgroundDown.Color;}
			set
			{	
				this.brushBackgroundDown.Color = value;
				this.Invalidate();
			}
		}

        public Color BackColorDisabled
        {
            get { return this.brushBackgroundDisabled.Color; }
            set
            {
                this.brushBackgroundDisabled.Color = value;
                this.Invalidate();
            }
        }

		public ContentAlignmentExt ImageAlignment
		{	
			get{return this.m_ImageAlignment;}
			set
			{
				this.m_ImageAlignment = value;
				if(this.m_Image != null)
				{
					this.ResetDrawArea();
					this.Invalidate();
				}
			}
        }

		public bool ShouldSerializeImageAlignment()
		{
			return (m_ImageAlignment == ContentAlignmentExt.TopLeft ? false : true);
		}

		public void ResetImageAlignment()
		{
			m_ImageAlignment = ContentAlignmentExt.TopLeft;
		}

        /// <summary>
        /// A null name is stored as an empty string. In the designer the bitmap is loaded here and
        /// the control is always resized to it, whatever SizeLogic is. At run time the loaded
        /// bitmap goes through the Image setter, where resizing depends on SizeLogic.
        /// </summary>
        public string ImageName
        {
            get { return this.m_ImageName; }
            set
            {
                this.m_ImageName = value;
                if (this.m_ImageName == null)
                {
                    this.m_ImageName = "";
                }

                if (Setup.InDesigner)
                {
                    this.m_ImageFromBmp = ImageLoader.GetBitmap(this.m_ImageName);
                    this.m_Image = this.m_ImageFromBmp;
                    if (this.m_Image == null)
                    {
                        this.m_Image = this.m_ImageFromProperty;
                    }
                    this.SizeControlToImage();
                    if (this.m_Image != null)
                    {
                        this.ResetDrawArea();
                    }
                    this.Invalidate();
                }
                else
                {
                    this.Image = ImageLoader.GetBitmap(this.m_ImageName);
                }
            }
        }


		public Bitmap Image
		{
			get
			{
				// In the designer the getter returns only the bitmap assigned through this
				// property, not one loaded from ImageName, which keeps the two sources apart.
				if (Setup.InDesigner)
				{
					return this.m_ImageFromProperty;
				}
				else
				{
					return this.m_Image;
				}
			}
			set
			{
				if (Setup.InDesigner)
				{
					// Designer precedence is rebuilt on every set: the ImageName bitmap wins, and
					// the assigned bitmap is shown only when no name resolved.
					this.m_ImageFromProperty = value;
					this.m_Image = this.m_ImageFromBmp;
					if (this.m_Image == null)
					{
						this.m_Image = this.m_ImageFromProperty;
					}
				}
				else
				{
					this.m_Image = value;
				}
				// A null image leaves DrawArea and BmpArea as they were; OnPaint then draws only
				// the background.
				if(this.m_Image != null)
				{
					if (Setup.InDesigner)
					{
						this.SizeControlToImage();
					}
					else
					{
						if (this.m_SizeLogic == PictureBoxExtSizeLogic.ResizeControl)
						{
							this.SizeControlToImage();
						}
					}
					this.ResetDrawArea();
				}
				this.Invalidate();
			}
		}

		public bool SuppressValidation
		{
			get{return this.m_SuppressValidation;}
			set{this.m_SuppressValidation = value;}
		}

		public int TagNumber
		{
			get{return this.m_TagNumber;}
			set{this.m_TagNumber = value;}
		}

		public bool Flash
		{
			get{return this.m_Flash;}
			set
			{
				this.m_Flash = value;
				this.Invalidate();
			}
		}

		/// <summary>
		/// Both rectangles depend on the control size, so every resize recomputes them before
		/// repainting.
		/// </summary>
		protected override void OnResize(EventArgs e)
        {
            this.ResetDrawArea();
			this.Invalidate();
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            base.OnEnabledChanged(e);
            this.Invalidate();
        }

		/// <summary>
		/// Left empty so the default background erase is skipped; OnPaint fills the background
		/// itself.
		/// </summary>
		protected override void OnPaintBackground(PaintEventArgs e){}

		protected override void OnPaint(PaintEventArgs pe)
		{
            SolidBrush solidBrush;
            // Brush choice is ordered: disabled beats pressed or flashing, which beats normal. A
            // press dragged outside the control (state 2) uses the normal colour.
            if (!this.Enabled)
            {
                solidBrush = brushBackgroundDisabled;
            }
            else if (this.iMouseDown == 1 || this.m_Flash)
            {
                solidBrush = brushBackgroundDown;
            }
            else
            {
                solidBrush = brushBackground;
            }
            // A Transparent colour skips the fill entirely.
            if (!(solidBrush.Color == Color.Transparent ))
            {
                pe.Graphics.FillRectangle(solidBrush, 0, 0, this.Width, this.Height);
            }
            base.OnPaint(pe);
            if (this.m_Image != null)
            {
                // Copies BmpArea of the bitmap into DrawArea with the attributes in
                // Helper.TransparentImageAttr; areas of differing size stretch the image.
                pe.Graphics.DrawImage(this.m_Image, this.DrawArea, this.BmpArea.X, this.BmpArea.Y, this.BmpArea.Width, this.BmpArea.Height, GraphicsUnit.Pixel, Helper.TransparentImageAttr);
            }
            // PaintEvent is raised last, so its handlers draw on top of the background and the
            // image.
            if (this.PaintEvent != null)
            {
                this.PaintEvent(this, pe);
            }
		}

		protected override void OnClick(EventArgs e)
		{
			// Clicks that arrive while a press is tracked are ignored here; a mouse release inside
			// the control performs the click from OnMouseUp instead.
			if(this.iMouseDown == 0)
			{
				this.PerformOnClick(e);
			}
		}

		protected void PerformOnClick(EventArgs e)
		{
			// Suspension wraps both the focus change and the Click handlers and is resumed
			// afterwards; it applies only when the top-level control is a FormExt.
			if(this.m_SuppressValidation)
			{
				if(this.TopLevelControl is FormExt)
				{
					((FormExt) this.TopLevelControl).SuspendValidations();
				}
			}
            if (this.m_AutoFocus)
            {
                base.Focus();
            }
			base.OnClick(e);
			if(this.m_SuppressValidation)
			{
				if(this.TopLevelControl is FormExt)
				{
					((FormExt) this.TopLevelControl).ResumeValidations();
				}
			}
		}

		protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            // Repaints only when the pressed colour differs from the normal one, because otherwise
            // the look does not change.
            this.iMouseDown = 1;
            if (this.brushBackground.Color != this.brushBackgroundDown.Color)
            {
                base.Invalidate();
            }
        }

		protected override void OnMouseUp(MouseEventArgs e)
        {
            // A click is performed only when the button is released inside the client area, so
            // dragging off the control before release cancels it.
            if (base.ClientRectangle.Contains(e.X, e.Y))
            {
                this.PerformOnClick(e);
            }
            // The state is cleared before base.OnMouseUp and the repaint, so MouseUp handlers and
            // the next paint see the control as released.
            this.iMouseDown = 0;
            base.OnMouseUp(e);
            if (this.brushBackground.Color != this.brushBackgroundDown.Color)
            {
                base.Invalidate();
            }
        }

		protected override void OnMouseMove(MouseEventArgs e)
		{
			if(this.iMouseDown != 0)
			{
				// While a press is tracked, moving outside sets the state to 2 and moving back in
				// sets it to 1. The repaint happens only on a change, so the pressed colour
				// follows the pointer.
				int iMouseDownNew = 2;
				if(this.ClientRectangle.Contains(e.X, e.Y))
				{
					iMouseDownNew = 1;
				}
				if(this.iMouseDown != iMouseDownNew)
				{
					this.iMouseDown = iMouseDownNew;
					if(this.brushBackground.Color != this.brushBackgroundDown.Color)
					{
						this.Invalidate();
					}
				}
			}
			base.OnMouseMove(e);
		}

        public void SizeControlToImage()
        {
            if (this.m_Image != null)
            {
                // Setting Size raises OnResize, which recomputes the draw area.
                this.Size = this.m_Image.Size;
            }
        }

		private void ResetDrawArea()
		{
            // Both rectangles default to the control's size at the origin, and they stay that way
            // when there is no image.
            this.BmpArea.Location = new Point(0, 0);
            this.BmpArea.Size = this.Size;
            this.DrawArea.Location = new Point(0, 0);
            this.DrawArea.Size = this.Size;
            if (this.m_Image == null)
            {
                return;
            }
            // Normal draws the image at its own size without scaling and moves only DrawArea for
            // alignment. For a 100x50 control, a 40x20 image and MiddleCenter, X = (100-40)/2 = 30
            // and Y = (50-20)/2 = 15. TopLeft falls to the default branch and keeps (0,0). An
            // image larger than the control gets negative offsets and is clipped.
            if (this.m_SizeLogic == PictureBoxExtSizeLogic.Normal)
            {
                this.BmpArea.Size = this.m_Image.Size;
                this.DrawArea.Size = this.m_Image.Size;
                switch (this.m_ImageAlignment)
                {
                    case ContentAlignmentExt.TopCenter:
                        this.DrawArea.X = (this.Size.Width - this.BmpArea.Width) / 2;
                        break;

                    case ContentAlignmentExt.TopRight:
                        this.DrawArea.X = this.Size.Width - this.BmpArea.Width;
                        break;

                    case ContentAlignmentExt.MiddleLeft:
                        this.DrawArea.Y = (this.Size.Height - this.BmpArea.Height) / 2;
                        break;

                    case ContentAlignmentExt.MiddleCenter:
                        this.DrawArea.X = (this.Size.Width - this.BmpArea.Width) / 2;
                        this.DrawArea.Y = (this.Size.Height - this.BmpArea.Height) / 2;
                        break;

                    case ContentAlignmentExt.MiddleRight:
                        this.DrawArea.X = this.Size.Width - this.BmpArea.Width;
                        this.DrawArea.Y = (this.Size.Height - this.BmpArea.Height) / 2;
                        break;

                    case ContentAlignmentExt.BottomLeft:
                        this.DrawArea.Y = this.Size.Height - this.BmpArea.Height;
                        break;

                    case ContentAlignmentExt.BottomCenter:
                        this.DrawArea.X = (this.Size.Width - this.BmpArea.Width) / 2;
                        this.DrawArea.Y = this.Size.Height - this.BmpArea.Height;
                        break;

                    case ContentAlignmentExt.BottomRight:
                        this.DrawArea.X = this.Size.Width - this.BmpArea.Width;
                        this.DrawArea.Y = this.Size.Height - this.BmpArea.Height;
                        break;

                    default:
                        break;
                }
            }
            else if (this.m_SizeLogic == PictureBoxExtSizeLogic.StrechImage)
            {
                // Copies the whole bitmap into a DrawArea that keeps the control's size, so the
                // image is scaled to fill the control.
                this.BmpArea.Size = this.m_Image.Size;
            }
            else
            {
                // Any other logic, ResizeControl included, draws the whole image unscaled at the
                // top-left and ignores ImageAlignment.
                this.BmpArea.Size = this.m_Image.Size;
                this.DrawArea.Size = this.m_Image.Size;
            }
		}
    }
}
