// Stand-in for gCursorLib (gCursor and TextShadower), a small outside component (not served) that makes a drag
// cursor from a text, an image or both. MakeCursor draws the cursor picture from the properties set; gCursor gives it
// as a Cursor, with a mark for the drag effect (copy: a plus; none: a barred circle).
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace gCursorLib
{
    /// <summary>The text and its drop shadow drawn into the cursor.</summary>
    public class TextShadower
    {
        public ContentAlignment Alignment { get; set; } = ContentAlignment.MiddleCenter;
        public float Blur { get; set; } = 2f;
        public Font Font { get; set; } = new Font("Arial", 10f, FontStyle.Bold);
        public PointF Offset { get; set; } = new PointF(2f, 2f);
        public Padding Padding { get; set; }
        public Color ShadowColor { get; set; } = Color.Black;
        /// <summary>The shadow's transparency, 0 (opaque) to 255 (invisible).</summary>
        public int ShadowTransp { get; set; } = 128;
        public string Text { get; set; } = "";
        public Color TextColor { get; set; } = Color.Blue;

        /// <summary>Sets the shadow's offset to the same distance right and down.</summary>
        public void OffsetXY(float offset)
        {
            Offset = new PointF(offset, offset);
        }

        internal void Draw(Graphics g, string text, Font font, Color textColor, Color shadowColor, Rectangle box, StringFormat format, int textAlpha)
        {
            int shadowAlpha = Math.Max(0, Math.Min(255, 255 - ShadowTransp)) * textAlpha / 255;
            using (var shadow = new SolidBrush(Color.FromArgb(shadowAlpha, shadowColor)))
            {
                int spread = Math.Max(0, (int)Math.Round(Blur));
                for (int d = 0; d <= spread; d++)
                {
                    var r = new RectangleF(box.X + Offset.X + d, box.Y + Offset.Y + d, box.Width, box.Height);
                    g.DrawString(text, font, shadow, r, format);
                }
            }
            using (var brush = new SolidBrush(Color.FromArgb(textAlpha, textColor)))
                g.DrawString(text, font, brush, box, format);
        }
    }

    /// <summary>Holds the Cursor the component made; the component's own type carries the same name.</summary>
    public abstract class gCursorBase : Component
    {
        protected Cursor made;

        /// <summary>The cursor made by the last MakeCursor, with the mark of the current drag effect.</summary>
        [Browsable(false)]
        public Cursor gCursor
        {
            get
            {
                if (made == null) MakeCursorCore(true);
                return made;
            }
        }

        protected abstract void MakeCursorCore(bool show);
    }

    public class gCursor : gCursorBase
    {
        public enum eType { Text, Picture, Both }
        public enum eEffect { No, Move, Copy, None }
        public enum eScrolling { No, Scroll }
        public enum eTextAutoFit { None, Width, Height, All }
        public enum eTextFade { Solid, Linear, Path }

        private eEffect effect = eEffect.No;
        private Bitmap picture;

        public gCursor() { }

        public gCursor(IContainer container)
        {
            container?.Add(this);
        }

        public eType gType { get; set; } = eType.Text;
        public string gText { get; set; } = "";
        public Font gFont { get; set; } = new Font("Arial", 10f, FontStyle.Bold);
        public ContentAlignment gHotSpot { get; set; } = ContentAlignment.MiddleCenter;
        public ContentAlignment gTextAlignment { get; set; } = ContentAlignment.MiddleCenter;
        public eTextAutoFit gTextAutoFit { get; set; }
        public eTextFade gTextFade { get; set; }
        public eScrolling gScrolling { get; set; }
        public bool gTextMultiline { get; set; }
        public bool gTextShadow { get; set; }
        public TextShadower gTextShadower { get; set; } = new TextShadower();
        public bool gShowTextBox { get; set; }
        public bool gShowImageBox { get; set; }
        public bool gBlackBitBack { get; set; }
        public bool gBoxShadow { get; set; }
        public Size gTextBox { get; set; } = new Size(100, 30);
        public Size gImageBox { get; set; } = new Size(75, 56);
        public Image gImage { get; set; }
        /// <summary>The last picture made.</summary>
        public Bitmap gCursorImage { get; set; }
        /// <summary>Transparencies in percent: text, image, text box, image box.</summary>
        public int gTTransp { get; set; }
        public int gITransp { get; set; }
        public int gTBTransp { get; set; }
        public int gIBTransp { get; set; }

        public Color gTextColor { get; set; } = Color.Blue;
        public Color gTextShadowColor { get; set; } = Color.Black;
        public Color gTextBoxColor { get; set; } = Color.Blue;
        public Color gTextBorderColor { get; set; } = Color.Red;
        public Color gImageBoxColor { get; set; } = Color.White;
        public Color gImageBorderColor { get; set; } = Color.Black;

        /// <summary>The drag effect shown on the cursor; changing it remakes the cursor from the last picture.</summary>
        public eEffect gEffect
        {
            get { return effect; }
            set
            {
                if (value == effect) return;
                effect = value;
                if (picture != null) Build();
            }
        }

        /// <summary>Draws the cursor picture from the text and/or image set.</summary>
        public void MakeCursor(bool show)
        {
            MakeCursorCore(show);
        }

        protected override void MakeCursorCore(bool show)
        {
            picture?.Dispose();
            picture = Draw();
            gCursorImage = picture;
            Build();
        }

        private static int Alpha(int transparencyPercent) => 255 - Math.Max(0, Math.Min(100, transparencyPercent)) * 255 / 100;

        private Bitmap Draw()
        {
            bool text = gType != eType.Picture && !string.IsNullOrEmpty(gText);
            bool image = gType != eType.Text && gImage != null;
            Size textSize = Size.Empty, imageSize = Size.Empty;
            using (var measure = Graphics.FromHwnd(IntPtr.Zero))
            {
                if (text)
                {
                    var fit = measure.MeasureString(gText, gFont, gTextMultiline ? gTextBox.Width : int.MaxValue);
                    textSize = gTextAutoFit == eTextAutoFit.None ? gTextBox
                        : new Size(gTextAutoFit == eTextAutoFit.Height ? gTextBox.Width : (int)Math.Ceiling(fit.Width) + 6,
                                   gTextAutoFit == eTextAutoFit.Width ? gTextBox.Height : (int)Math.Ceiling(fit.Height) + 4);
                }
            }
            if (image) imageSize = gImageBox;
            int width = Math.Max(Math.Max(textSize.Width, imageSize.Width), 16);
            int height = Math.Max(textSize.Height + imageSize.Height, 16);
            int shadow = gBoxShadow ? 4 : 0;
            var bmp = new Bitmap(width + shadow, height + shadow);
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(gBlackBitBack ? Color.Black : Color.Transparent);
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.TextRenderingHint = TextRenderingHint.AntiAlias;
                int y = 0;
                if (image)
                {
                    var box = new Rectangle((width - imageSize.Width) / 2, 0, imageSize.Width, imageSize.Height);
                    Box(g, box, gShowImageBox, gImageBoxColor, gImageBorderColor, Alpha(gIBTransp), shadow);
                    var attributes = new System.Drawing.Imaging.ImageAttributes();
                    var matrix = new System.Drawing.Imaging.ColorMatrix { Matrix33 = Alpha(gITransp) / 255f };
                    attributes.SetColorMatrix(matrix);
                    g.DrawImage(gImage, box, 0, 0, gImage.Width, gImage.Height, GraphicsUnit.Pixel, attributes);
                    y = imageSize.Height;
                }
                if (text)
                {
                    var box = new Rectangle((width - textSize.Width) / 2, y, textSize.Width, textSize.Height);
                    Box(g, box, gShowTextBox, gTextBoxColor, gTextBorderColor, Alpha(gTBTransp), shadow);
                    var format = Format(gTextAlignment);
                    if (!gTextMultiline) format.FormatFlags |= StringFormatFlags.NoWrap;
                    var inner = Rectangle.Inflate(box, -2, -2);
                    if (gTextShadow)
                        gTextShadower.Draw(g, gText, gFont, gTextColor, gTextShadowColor, inner, format, Alpha(gTTransp));
                    else
                        using (var brush = new SolidBrush(Color.FromArgb(Alpha(gTTransp), gTextColor)))
                            g.DrawString(gText, gFont, brush, inner, format);
                }
            }
            return bmp;
        }

        private void Box(Graphics g, Rectangle box, bool show, Color fill, Color border, int alpha, int shadow)
        {
            if (!show) return;
            if (shadow > 0)
                using (var s = new SolidBrush(Color.FromArgb(alpha / 2, Color.Black)))
                    g.FillRectangle(s, box.X + shadow, box.Y + shadow, box.Width, box.Height);
            using (var b = new SolidBrush(Color.FromArgb(alpha, fill)))
                g.FillRectangle(b, box);
            using (var p = new Pen(border))
                g.DrawRectangle(p, box.X, box.Y, box.Width - 1, box.Height - 1);
        }

        private static StringFormat Format(ContentAlignment a)
        {
            var f = new StringFormat();
            int v = (int)a;
            f.Alignment = (v & 0x111) != 0 ? StringAlignment.Near : (v & 0x444) != 0 ? StringAlignment.Far : StringAlignment.Center;
            f.LineAlignment = (v & 0x007) != 0 ? StringAlignment.Near : (v & 0x700) != 0 ? StringAlignment.Far : StringAlignment.Center;
            return f;
        }

        /// <summary>Adds the effect mark and turns the picture into a cursor with its hot spot.</summary>
        private void Build()
        {
            var bmp = new Bitmap(picture);
            using (var g = Graphics.FromImage(bmp))
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                var mark = new Rectangle(bmp.Width - 13, bmp.Height - 13, 12, 12);
                if (effect == eEffect.Copy)
                {
                    g.FillRectangle(Brushes.White, mark);
                    g.DrawRectangle(Pens.Black, mark);
                    g.DrawLine(Pens.Black, mark.X + 3, mark.Y + 6, mark.Right - 3, mark.Y + 6);
                    g.DrawLine(Pens.Black, mark.X + 6, mark.Y + 3, mark.X + 6, mark.Bottom - 3);
                }
                else if (effect == eEffect.None)
                {
                    using (var pen = new Pen(Color.Red, 2f))
                    {
                        g.DrawEllipse(pen, mark);
                        g.DrawLine(pen, mark.X + 2, mark.Y + 2, mark.Right - 2, mark.Bottom - 2);
                    }
                }
            }
            int v = (int)gHotSpot;
            int x = (v & 0x111) != 0 ? 0 : (v & 0x444) != 0 ? bmp.Width - 1 : bmp.Width / 2;
            int y = (v & 0x007) != 0 ? 0 : (v & 0x700) != 0 ? bmp.Height - 1 : bmp.Height / 2;
            made = CursorFile.Make(bmp, x, y);
            bmp.Dispose();
        }
    }

    /// <summary>Turns a picture into a Cursor: on X11 a full colour Xcursor, elsewhere a .cur file (32-bit colour with its mask).</summary>
    internal static class CursorFile
    {
        [DllImport("libX11.so.6")] private static extern IntPtr XOpenDisplay(IntPtr name);
        [DllImport("libX11.so.6")] private static extern int XFlush(IntPtr display);
        [DllImport("libXcursor.so.1")] private static extern IntPtr XcursorImageCreate(int width, int height);
        [DllImport("libXcursor.so.1")] private static extern IntPtr XcursorImageLoadCursor(IntPtr display, IntPtr image);
        [DllImport("libXcursor.so.1")] private static extern void XcursorImageDestroy(IntPtr image);

        private static IntPtr display;
        private static bool noXcursor = Environment.OSVersion.Platform != PlatformID.Unix;

        public static Cursor Make(Bitmap picture, int hotX, int hotY)
        {
            if (!noXcursor)
            {
                try
                {
                    return MakeXcursor(picture, hotX, hotY);
                }
                catch (Exception ex) when (ex is DllNotFoundException || ex is EntryPointNotFoundException || ex is InvalidOperationException)
                {
                    noXcursor = true;
                }
            }
            return MakeCurFile(picture, hotX, hotY);
        }

        // Mono draws a cursor from a .cur file in two colours on X11; the Xcursor library takes ARGB pixels. The cursor is
        // made on a connection of its own to the same X server and kept open, so its id stays valid for the program's windows.
        private static Cursor MakeXcursor(Bitmap picture, int hotX, int hotY)
        {
            if (display == IntPtr.Zero) display = XOpenDisplay(IntPtr.Zero);
            if (display == IntPtr.Zero) throw new InvalidOperationException("No X display.");
            int w = picture.Width, h = picture.Height;
            IntPtr image = XcursorImageCreate(w, h);
            if (image == IntPtr.Zero) throw new InvalidOperationException("No Xcursor image.");
            try
            {
                // XcursorImage: version, size, width, height, xhot, yhot, delay (32-bit each), then the pixel pointer.
                Marshal.WriteInt32(image, 16, hotX);
                Marshal.WriteInt32(image, 20, hotY);
                IntPtr pixels = Marshal.ReadIntPtr(image, IntPtr.Size == 8 ? 32 : 28);
                var argb = new int[w * h];
                for (int y = 0; y < h; y++)
                    for (int x = 0; x < w; x++)
                    {
                        var c = picture.GetPixel(x, y);
                        // Premultiplied alpha.
                        argb[y * w + x] = (c.A << 24) | (c.R * c.A / 255 << 16) | (c.G * c.A / 255 << 8) | (c.B * c.A / 255);
                    }
                Marshal.Copy(argb, 0, pixels, argb.Length);
                IntPtr cursor = XcursorImageLoadCursor(display, image);
                XFlush(display);
                if (cursor == IntPtr.Zero) throw new InvalidOperationException("No cursor.");
                return new Cursor(cursor);
            }
            finally
            {
                XcursorImageDestroy(image);
            }
        }

        private static Cursor MakeCurFile(Bitmap picture, int hotX, int hotY)
        {
            // A square whose side is a multiple of 32, as cursor makers (Mono's on X11 among them) expect.
            int w = Math.Min((Math.Max(picture.Width, picture.Height) + 31) / 32 * 32, 256), h = w;
            var bmp = new Bitmap(w, h);
            using (var g = Graphics.FromImage(bmp))
                g.DrawImageUnscaled(picture, 0, 0);
            int maskStride = ((w + 31) / 32) * 4;
            int imageSize = 40 + w * h * 4 + maskStride * h;
            using (var ms = new MemoryStream())
            {
                var o = new BinaryWriter(ms);
                o.Write((short)0); o.Write((short)2); o.Write((short)1);
                o.Write((byte)(w == 256 ? 0 : w)); o.Write((byte)(h == 256 ? 0 : h)); o.Write((byte)0); o.Write((byte)0);
                o.Write((short)hotX); o.Write((short)hotY);
                o.Write(imageSize); o.Write(22);
                o.Write(40); o.Write(w); o.Write(h * 2); o.Write((short)1); o.Write((short)32);
                o.Write(0); o.Write(w * h * 4 + maskStride * h); o.Write(0); o.Write(0); o.Write(0); o.Write(0);
                var mask = new byte[maskStride * h];
                for (int row = h - 1; row >= 0; row--)
                {
                    for (int col = 0; col < w; col++)
                    {
                        var c = bmp.GetPixel(col, row);
                        o.Write(c.B); o.Write(c.G); o.Write(c.R); o.Write(c.A);
                        if (c.A < 128) mask[(h - 1 - row) * maskStride + col / 8] |= (byte)(0x80 >> (col % 8));
                    }
                }
                o.Write(mask);
                o.Flush();
                ms.Position = 0;
                bmp.Dispose();
                return new Cursor(ms);
            }
        }
    }
}
