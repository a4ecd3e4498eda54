// Stand-in for the Neurotec SDK (not available here): only what NeurotecWebcamSnapshot and WebCamDemo call.
// An NImage holds a System.Drawing bitmap; FromImage converts it to 8-bit grayscale.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

namespace Neurotec.Images
{
    /// <summary>
    /// Wraps a System.Drawing bitmap; FromBitmap and ToBitmap work on copies, and FromImage turns
    /// its ARGB pixels into an 8-bit indexed gray bitmap, weighting red, green and blue 299, 587
    /// and 114 per thousand.
    /// </summary>
    public enum NPixelFormat { Grayscale8U }

    public class NImage : IDisposable
    {
        private readonly Bitmap bitmap;

        internal NImage(Bitmap bitmap) { this.bitmap = bitmap; }

        public static NImage FromBitmap(Bitmap bitmap)
        {
            return new NImage(new Bitmap(bitmap));
        }

        // Only Grayscale8U is asked for; stride 0 means rows are padded as System.Drawing pads them.
        public static NImage FromImage(NPixelFormat pixelFormat, int stride, NImage image)
        {
            Bitmap src = image.bitmap;
            var rect = new Rectangle(0, 0, src.Width, src.Height);
            var gray = new Bitmap(src.Width, src.Height, PixelFormat.Format8bppIndexed);
            ColorPalette palette = gray.Palette;
            for (int i = 0; i < 256; i++) palette.Entries[i] = Color.FromArgb(i, i, i);
            gray.Palette = palette;
            BitmapData s = src.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
            BitmapData g = gray.LockBits(rect, ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed);
            var sb = new byte[s.Stride * src.Height];
            var gb = new byte[g.Stride * src.Height];
            Marshal.Copy(s.Scan0, sb, 0, sb.Length);
            for (int y = 0; y < src.Height; y++)
                for (int x = 0; x < src.Width; x++)
                {
                    int p = y * s.Stride + x * 4;
                    gb[y * g.Stride + x] = (byte)((sb[p + 2] * 299 + sb[p + 1] * 587 + sb[p] * 114) / 1000);
                }
            Marshal.Copy(gb, 0, g.Scan0, gb.Length);
            src.UnlockBits(s);
            gray.UnlockBits(g);
            return new NGrayscaleImage(gray);
        }

        public Bitmap ToBitmap()
        {
            return new Bitmap(bitmap);
        }

        public void Dispose()
        {
            bitmap.Dispose();
        }
    }

    public class NGrayscaleImage : NImage
    {
        internal NGrayscaleImage(Bitmap bitmap) : base(bitmap) { }
    }
}
