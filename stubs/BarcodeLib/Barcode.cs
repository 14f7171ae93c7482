// Stand-in for BarcodeLib's Barcode class: encodes Code 128 with ZXing.Net and draws the bars
// (and the text label when asked) into a Width x Height bitmap, centred as BarcodeLib does.
using System;
using System.Drawing;
using System.Drawing.Imaging;

namespace BarcodeLib
{
    public enum TYPE { CODE128 }
    public enum AlignmentPositions { CENTER }
    public enum SaveTypes { JPG }

    public class Barcode : IDisposable
    {
        private Image encoded;
        public int Width { get; set; } = 300;
        public int Height { get; set; } = 150;
        public bool IncludeLabel { get; set; }
        public AlignmentPositions Alignment { get; set; } = AlignmentPositions.CENTER;
        public Font LabelFont { get; set; } = new Font("Microsoft Sans Serif", 10, FontStyle.Bold);

        /// <summary>
        /// iType is never read: every call encodes Code 128, whereas BarcodeLib draws the symbology
        /// it is asked for.
        /// </summary>
        public Image Encode(TYPE iType, string StringToEncode)
        {
            bool[] bars = new ZXing.OneD.Code128Writer().encode(StringToEncode);
            int barWidth = Width / bars.Length;
            if (barWidth < 1) throw new Exception("EGENERATE_IMAGE-2: Image size specified not large enough to draw image. (Bar size determined to be less than 1 pixel)");
            int shift = (Width - bars.Length * barWidth) / 2;
            var bmp = new Bitmap(Width, Height);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                int barHeight = Height;
                if (IncludeLabel)
                {
                    int labelHeight = (int)Math.Ceiling(g.MeasureString(StringToEncode, LabelFont).Height);
                    barHeight = Height - labelHeight;
                    using (var sf = new StringFormat { Alignment = StringAlignment.Center })
                        g.DrawString(StringToEncode, LabelFont, Brushes.Black, new RectangleF(0, barHeight, Width, labelHeight), sf);
                }
                for (int i = 0; i < bars.Length; i++)
                    if (bars[i]) g.FillRectangle(Brushes.Black, shift + i * barWidth, 0, barWidth, barHeight);
            }
            encoded?.Dispose();
            encoded = bmp;
            return bmp;
        }

        public void SaveImage(string Filename, SaveTypes FileType)
        {
            encoded.Save(Filename, ImageFormat.Jpeg);
        }

        public void Dispose()
        {
            encoded?.Dispose();
            encoded = null;
        }
    }
}
