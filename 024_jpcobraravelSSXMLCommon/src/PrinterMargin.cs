/*
 * Reads a printer device context's geometry through the GDI GetDeviceCaps function. It stores the
 * paper size and the four unprintable margins as whole millimetres in public fields. Both
 * constructors call GetPrinterMargin, which takes the HDC from the Graphics, derives dots per
 * millimetre from the printable area's pixel and millimetre sizes, converts the device offsets and
 * the paper size with it, then releases the HDC.
 */
namespace jp.co.braravel.SSXMLCommon
{
    using System;
    using System.Drawing;
    using System.Drawing.Printing;
    using System.Runtime.InteropServices;

    public class PrinterMargin
    {

        /// <summary>
        /// Capability indices passed to GetDeviceCaps; they must equal the Windows GDI constants of
        /// the same names.
        /// </summary>
        private const int PHYSICALOFFSETX = 112;
        private const int PHYSICALOFFSETY = 113;
        private const int PHYSICALWIDTH = 110;
        private const int PHYSICALHEIGHT = 111;
        private const int HORZRES = 8;
        private const int VERTRES = 10;
        private const int HORZSIZE = 4;
        private const int VERTSIZE = 6;

        /// <summary>
        /// All six fields hold millimetres with the fraction dropped by an int cast.
        /// </summary>
        public int p_integerPrintMargin_Top;
        public int p_integerPrintMargin_Left;
        public int p_integerPrintMargin_Bottom;
        public int p_integerPrintMargin_Right;

        public int p_integerPrintMargin_PaperWidth;
        public int p_integerPrintMargin_PaperHeight;

        [System.Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint = "GetDeviceCaps")]
        private static extern int GetDeviceCaps(System.IntPtr hdc, int capindex);

        public PrinterMargin(System.Drawing.Printing.PrintPageEventArgs e)
        {
            GetPrinterMargin(e.Graphics);
        }

        public PrinterMargin(System.Drawing.Graphics g)
        {
            GetPrinterMargin(g);
        }

        private void GetPrinterMargin(System.Drawing.Graphics g)
        {
            System.IntPtr hdc = g.GetHdc();
            // This variable holds HORZSIZE, the printable width in millimetres, while horzRes
            // holds HORZRES, the same width in device pixels.
            int physicalDotPerInchX = GetDeviceCaps(hdc, HORZSIZE);
            int horzRes = GetDeviceCaps(hdc, HORZRES);
            int physicalDotPerInchY = GetDeviceCaps(hdc, VERTSIZE);
            int vertRes = GetDeviceCaps(hdc, VERTRES);
            // Dots per millimetre, e.g. 4800 pixels over 203 mm gives 23.65.
            System.Single DotPerMillimeterX = (float)horzRes / physicalDotPerInchX;
            System.Single DotPerMillimeterY = (float)vertRes / physicalDotPerInchY;

            p_integerPrintMargin_Left = GetDeviceCaps(hdc, PHYSICALOFFSETX);
            p_integerPrintMargin_Top = GetDeviceCaps(hdc, PHYSICALOFFSETY);
            // The device offset in pixels becomes millimetres: 100 / 23.65 = 4.23, stored as 4.
            p_integerPrintMargin_Left = (int)(p_integerPrintMargin_Left / DotPerMillimeterX);
            p_integerPrintMargin_Top = (int)(p_integerPrintMargin_Top / DotPerMillimeterY);

            int physicalOffsetX = GetDeviceCaps(hdc, PHYSICALWIDTH);
            int physicalOffsetY = GetDeviceCaps(hdc, PHYSICALHEIGHT);
            // Paper width in millimetres: 5100 pixels / 23.65 = 215.7, stored as 215.
            p_integerPrintMargin_PaperWidth = (int)(physicalOffsetX / DotPerMillimeterX);
            p_integerPrintMargin_PaperHeight = (int)(physicalOffsetY / DotPerMillimeterY);

            // The right margin is what is left of the paper after the left margin and the
            // printable width: 215 - 4 - 203 = 8 mm.
            p_integerPrintMargin_Right = p_integerPrintMargin_PaperWidth - p_integerPrintMargin_Left - physicalDotPerInchX;
            p_integerPrintMargin_Bottom = p_integerPrintMargin_PaperHeight - p_integerPrintMargin_Top - physicalDotPerInchY;

            // GetHdc must be paired with ReleaseHdc before the Graphics can be drawn on again.
            g.ReleaseHdc(hdc);
        }
    }
}
