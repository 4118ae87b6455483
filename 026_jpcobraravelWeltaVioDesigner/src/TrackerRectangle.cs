using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

using jp.co.braravel.WeltaVio;

namespace jp.co.braravel.WeltaVioDesigner
{
	/// <summary>
	/// Selection rectangle with sizing trackers for the selected object in the designer.
	/// </summary>
	public partial class TrackerRectangle
	{		
        
        Rectangle rc;
        ICustomPaint.HorizontalAlignmentTypes pageAlignment;
        ICustomPaint.VerticalAlignmentTypes pageVerticalAlignment;
        Rectangle m_TopLeft;
        Rectangle m_TopCenter;
        Rectangle m_TopRight;
        Rectangle m_CenterLeft;
        Rectangle m_CenterRight;
        Rectangle m_BottomLeft;
        Rectangle m_BottomCenter;
        Rectangle m_BottomRight;

		/// <summary>
		/// Width in pixels of the hatched frame; the band reaches this far outside the selection.
		/// </summary>
		private int m_nOffset = 4;

        public TrackerRectangle(System.Drawing.Rectangle theRect, ICustomPaint.HorizontalAlignmentTypes HorizontalAlignment, ICustomPaint.VerticalAlignmentTypes VerticalAlignment, float floatZoom)
		{
            // Position and size are scaled by the zoom and cut toward zero, so at a zoom of 1.5 an
            // X of 15 becomes 22; hit tests then work in zoomed pixels.
            rc = theRect;
            rc.Y = (int)((float)rc.Y * floatZoom);
            rc.X = (int)((float)rc.X * floatZoom);
            rc.Height = (int)((float)rc.Height * floatZoom);
            rc.Width = (int)((float)rc.Width * floatZoom);
            
            pageAlignment = HorizontalAlignment;
            pageVerticalAlignment = VerticalAlignment;

		}

		/// <summary>
		/// Draw the selection rectangle around the selected object during resize.
		/// </summary>
		/// <param name="rc">The rectangle to outline.</param>
		/// <param name="bm">The bitmap to draw on.</param>
        public void DrawSelectionGhostRect(Rectangle rc, Bitmap bm)
		{
			// Use a dotted black pen to draw a rectangle around the selected object.
            Graphics g = Graphics.FromImage(bm);
            // The focus rectangle is drawn in the zoomed coordinates passed in, not in rc.
            ControlPaint.DrawFocusRectangle(g, rc, Color.Black, Color.Transparent);
            g.Dispose();
		}
		/// <summary>
		/// Draws tracker boxes around the currently selected object in the designer.
		/// </summary>
		/// <param name="bm">The bitmap to draw on.</param>
		public void DrawSelectionTrackers(Bitmap bm)
		{
			// Create a brush for the tracker boxes
			Brush trackerBrush = new SolidBrush(Color.Black);

			
			// Create rectangles for the tracking boxes
			InitTrackerRects();


            Graphics g = Graphics.FromImage(bm);
			// Draw a hatched sizing rectangle around the selection
            HatchBrush b = new HatchBrush(HatchStyle.Percent30, Color.Blue, Color.White);
            // A pen as wide as m_nOffset is centred on its path, so the path is pushed out by half
            // the width on each side; with the default of 4 the hatched band lies fully outside
            // rc.
            g.DrawRectangle(new Pen(b, m_nOffset), rc.X - m_nOffset / 2, rc.Y - m_nOffset / 2, rc.Width + m_nOffset, rc.Height + m_nOffset);
            
            // Fill each of the trackers with black
            g.FillRectangle(trackerBrush, m_TopLeft);
            g.FillRectangle(trackerBrush, m_TopCenter);
            g.FillRectangle(trackerBrush, m_TopRight);
            g.FillRectangle(trackerBrush, m_CenterLeft);
            g.FillRectangle(trackerBrush, m_CenterRight);
            g.FillRectangle(trackerBrush, m_BottomLeft);
            g.FillRectangle(trackerBrush, m_BottomCenter);
            g.FillRectangle(trackerBrush, m_BottomRight);

            trackerBrush.Dispose();
            g.Dispose();
      
		}
        /// <summary>
        /// Returns the appropriate cursor when over the selected object in the designer.
        /// </summary>
        /// <param name="pt">A System.Drawing.Point indicating where the mouse is positioned.</param>
        /// <param name="enResult">An int to be populated indicating the selection tracker location of the cursor.</param>
        public System.Windows.Forms.Cursor CursorCheck(System.Drawing.Point pt, ref int enResult)
        {
            // You must over the selection rectangle first... 
            if (this.rc.Contains(pt))
            {
                return Cursors.SizeAll;
            }
            else
            {
                // Create rectangles for the tracking boxes...
                InitTrackerRects();

                // Return the appropriate cursor...
                if (m_TopCenter.Contains(pt))
                {
                    // Codes are 1 top, 2 right, 3 bottom, 4 left; the corner handles are not
                    // tested, so over a corner the cursor is the default.
                    enResult = 1;
                    return Cursors.SizeNS;
                }
                else if (m_CenterRight.Contains(pt))
                {
                    enResult = 2;
                    return Cursors.SizeWE;
                }
                else if (m_BottomCenter.Contains(pt))
                {
                    enResult = 3;
                    return Cursors.SizeNS;
                }
                else if (m_CenterLeft.Contains(pt))
                {
                    enResult = 4;
                    return Cursors.SizeWE;
                }
                else
                {
                    // When no handle is hit, enResult keeps the caller's value, so the caller must
                    // reset it beforehand.
                    return Cursors.Default;                    
                }
              
            }

          
        }


	}
}
