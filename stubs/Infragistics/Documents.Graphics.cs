// Stands in for Infragistics.Documents.Graphics (Infragistics' document drawing types): colours,
// pens, brushes, fonts, images and the drawing surface of a report canvas.
using System;
using System.Collections.Generic;

namespace Infragistics.Documents.Graphics
{
    /// <summary>An ARGB colour.</summary>
    public class Color
    {
        public Color(System.Drawing.Color color) : this(color.A, color.R, color.G, color.B) { }
        public Color(byte r, byte g, byte b) : this(255, r, g, b) { }
        public Color(int a, int r, int g, int b) { A = (byte)a; R = (byte)r; G = (byte)g; B = (byte)b; }
        public byte A { get; }
        public byte R { get; }
        public byte G { get; }
        public byte B { get; }
        public System.Drawing.Color ToColor() { return System.Drawing.Color.FromArgb(A, R, G, B); }
    }

    public class Pen
    {
        public Pen(Color color) : this(color, 1f) { }
        public Pen(Color color, float width) { Color = color; Width = width; }
        public Pen(Pen pen) : this(pen.Color, pen.Width) { }
        /// <summary>A pen of a System.Drawing pen's colour and width.</summary>
        public Pen(System.Drawing.Pen pen) : this(new Color(pen.Color), pen.Width) { }
        public Color Color { get; set; }
        public float Width { get; set; }
    }

    public static class Pens
    {
        public static Pen Black { get { return new Pen(new Color(System.Drawing.Color.Black)); } }
        public static Pen Gray { get { return new Pen(new Color(System.Drawing.Color.Gray)); } }
        public static Pen LightGray { get { return new Pen(new Color(System.Drawing.Color.LightGray)); } }
        public static Pen White { get { return new Pen(new Color(System.Drawing.Color.White)); } }
    }

    public abstract class Brush
    {
        internal abstract Color MainColor { get; }
    }

    public class SolidColorBrush : Brush
    {
        public SolidColorBrush(Color color) { Color = color; }
        public Color Color { get; set; }
        internal override Color MainColor { get { return Color; } }
    }

    public static class Brushes
    {
        public static Brush Black { get { return new SolidColorBrush(new Color(System.Drawing.Color.Black)); } }
        public static Brush White { get { return new SolidColorBrush(new Color(System.Drawing.Color.White)); } }
        public static Brush Gray { get { return new SolidColorBrush(new Color(System.Drawing.Color.Gray)); } }
        public static Brush LightGray { get { return new SolidColorBrush(new Color(System.Drawing.Color.LightGray)); } }
    }

    /// <summary>A font: family, size in points, bold/italic/underline/strikeout.</summary>
    public class Font
    {
        public Font(System.Drawing.Font font) : this(font.Name, font.SizeInPoints) { Bold = font.Bold; Italic = font.Italic; Underline = font.Underline; Strikeout = font.Strikeout; }
        public Font(string name, float size) { Name = name; Size = size; }
        public string Name { get; set; }
        public float Size { get; set; }
        public bool Bold { get; set; }
        public bool Italic { get; set; }
        public bool Underline { get; set; }
        public bool Strikeout { get; set; }
    }

    /// <summary>An image to draw in a document.</summary>
    public class Image
    {
        public Image(System.Drawing.Image image)
        {
            using (System.IO.MemoryStream ms = new System.IO.MemoryStream())
            {
                image.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                Data = ms.ToArray();
            }
            Width = image.Width;
            Height = image.Height;
        }

        public Image(string fileName)
        {
            Data = System.IO.File.ReadAllBytes(fileName);
            using (System.Drawing.Image image = System.Drawing.Image.FromStream(new System.IO.MemoryStream(Data)))
            {
                Width = image.Width;
                Height = image.Height;
            }
        }

        internal byte[] Data { get; }
        public int Width { get; }
        public int Height { get; }
    }

    /// <summary>Drawing operations recorded on a canvas and replayed when the document is written.</summary>
    public interface IGraphics
    {
        Pen Pen { get; set; }
        Brush Brush { get; set; }
        Font Font { get; set; }
        void DrawLine(float x1, float y1, float x2, float y2);
        void DrawRectangle(float x, float y, float width, float height);
        void FillRectangle(float x, float y, float width, float height);
        void DrawString(float x, float y, string text);
        /// <summary>The text at the top left of the drawing surface.</summary>
        void DrawString(string text);
        void DrawImage(Image image, float x, float y);
        void DrawImage(Image image, float x, float y, float width, float height);
        /// <summary>The image in the box; the colour is the product's key colour for the image, which
        /// this stand-in's pages (no transparency keying) do not use.</summary>
        void DrawImage(Image image, float x, float y, float width, float height, Color color);
    }
}
