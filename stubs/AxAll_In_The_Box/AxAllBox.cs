// Stand-in for the All-In-The-Box print-preview ActiveX control that FrmPrintingPreview draws on:
// a plain control whose page is a bitmap; MoveTo/LineTo/Rectangle (by corners) draw on it with the pen width set,
// NewPage starts a blank page.
using System.Drawing;
using System.Windows.Forms;

namespace All_In_The_Box
{
    public enum YesNo { Yes = 1, No = 2 }
    public enum TPrinterOrientation { poPortrait = 0, poLandscape = 1 }
}

namespace AxAll_In_The_Box
{
    public class AxAllBox : Control
    {
        Bitmap page;
        Point at;
        public int PenWidth { get; set; } = 1;
        public All_In_The_Box.TPrinterOrientation Orientation { get; set; }
        public int PageWidth => Orientation == All_In_The_Box.TPrinterOrientation.poLandscape ? 1169 : 827;
        int PageHeight => Orientation == All_In_The_Box.TPrinterOrientation.poLandscape ? 827 : 1169;

        public AxAllBox() { NewPage(); }

        public void NewPage()
        {
            page = new Bitmap(PageWidth, PageHeight);
            using (var g = Graphics.FromImage(page)) g.Clear(Color.White);
            BackgroundImage = page;
        }

        public void MoveTo(int x, int y) { at = new Point(x, y); }

        public void LineTo(int x, int y)
        {
            Draw(g => g.DrawLine(Pen(), at, new Point(x, y)));
            at = new Point(x, y);
        }

        // Corners (x1, y1) and (x2, y2), as a Delphi canvas takes them.
        public void Rectangle(int x1, int y1, int x2, int y2)
        {
            Draw(g => g.DrawRectangle(Pen(), System.Math.Min(x1, x2), System.Math.Min(y1, y2), System.Math.Abs(x2 - x1), System.Math.Abs(y2 - y1)));
        }

        Pen Pen() => new Pen(Color.Black, PenWidth);

        void Draw(System.Action<Graphics> paint)
        {
            using (var g = Graphics.FromImage(page)) paint(g);
            Invalidate();
        }
    }
}
