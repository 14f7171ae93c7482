// Stand-in for ThoughtWorks.QRCode's QRCodeEncoder: the symbol is built by ZXing.Net and drawn
// as ThoughtWorks draws it, QRCodeScale pixels per module, no quiet zone, in the chosen colours.
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using ZXing;
using ZXing.QrCode.Internal;

namespace ThoughtWorks.QRCode.Codec
{
    public class QRCodeEncoder
    {
        public enum ENCODE_MODE { BYTE }
        public enum ERROR_CORRECTION { L, M }

        public ENCODE_MODE QRCodeEncodeMode { get; set; } = ENCODE_MODE.BYTE;
        public ERROR_CORRECTION QRCodeErrorCorrect { get; set; } = ERROR_CORRECTION.M;
        // 0 lets the encoder pick the smallest version that holds the data.
        public int QRCodeVersion { get; set; } = 7;
        public int QRCodeScale { get; set; } = 4;
        public Color QRCodeBackgroundColor { get; set; } = Color.White;
        public Color QRCodeForegroundColor { get; set; } = Color.Black;

        public Bitmap Encode(string content)
        {
            var hints = new Dictionary<EncodeHintType, object>();
            if (QRCodeVersion > 0) hints[EncodeHintType.QR_VERSION] = QRCodeVersion;
            if (content.Any(ch => ch > 0xFF)) hints[EncodeHintType.CHARACTER_SET] = "UTF-8";
            var level = QRCodeErrorCorrect == ERROR_CORRECTION.L ? ErrorCorrectionLevel.L : ErrorCorrectionLevel.M;
            ByteMatrix m = Encoder.encode(content, level, hints).Matrix;
            int n = m.Width, s = QRCodeScale;
            var bmp = new Bitmap(n * s + 1, n * s + 1);
            using (Graphics g = Graphics.FromImage(bmp))
            using (var fore = new SolidBrush(QRCodeForegroundColor))
            {
                g.Clear(QRCodeBackgroundColor);
                for (int y = 0; y < n; y++)
                    for (int x = 0; x < n; x++)
                        if (m[x, y] == 1) g.FillRectangle(fore, x * s, y * s, s, s);
            }
            return bmp;
        }
    }
}
