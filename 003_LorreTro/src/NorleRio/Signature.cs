using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace NorleRio
{
    /// <summary>
    /// A box that records the strokes drawn on it with the mouse or pen (left button down).
    ///
    /// SignatureBits layout, at most 1024 bytes: one record per stroke, a count byte n (1 to 255)
    /// followed by n points, each an x byte and a y byte in the box's pixels (clamped to 0..255).
    /// A count of 0 (such as the zero fill after the data) or the end of the bytes ends the list.
    /// A stroke of more than 255 points goes on in a new record; points past 1024 bytes are
    /// dropped. No strokes give no bytes.
    /// </summary>
    public class Signature : Control
    {
        byte[] bits = new byte[1024];
        int used;
        int stroke = -1;    // index of the count byte of the stroke being drawn

        public byte[] SignatureBits
        {
            get
            {
                byte[] b = new byte[used];
                Array.Copy(bits, b, used);
                return b;
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            stroke = -1;
            if (e.Button == MouseButtons.Left) AddPoint(e);
            base.OnMouseDown(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left) AddPoint(e);
            base.OnMouseMove(e);
        }

        void AddPoint(MouseEventArgs e)
        {
            if (stroke < 0 || bits[stroke] == 255)
            {
                if (used + 3 > bits.Length) return;
                stroke = used++;
            }
            if (used + 2 > bits.Length) return;
            bits[stroke]++;
            bits[used++] = (byte)Math.Max(0, Math.Min(255, e.X));
            bits[used++] = (byte)Math.Max(0, Math.Min(255, e.Y));
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.DrawRectangle(Pens.Black, 0, 0, Width - 1, Height - 1);
            foreach (Point[] line in new SignatureData(SignatureBits).Lines)
                if (line.Length > 1) e.Graphics.DrawLines(Pens.Black, line);
            base.OnPaint(e);
        }
    }

    /// <summary>
    /// The strokes of a SignatureBits layout, and their text for the upload: GetUPSFormat writes
    /// the points of a stroke as "x,y" separated by spaces, and the strokes separated by ";",
    /// e.g. "10,12 11,14;40,20 41,22". No strokes give an empty text.
    /// </summary>
    public class SignatureData
    {
        public List<Point[]> Lines = new List<Point[]>();

        public SignatureData(byte[] bits)
        {
            int i = 0;
            while (i < bits.Length && bits[i] > 0)
            {
                Point[] line = new Point[bits[i++]];
                for (int j = 0; j < line.Length; j++, i += 2)
                    line[j] = new Point(bits[i], bits[i + 1]);
                Lines.Add(line);
            }
        }

        public static string GetUPSFormat(List<Point[]> lines)
        {
            string[] strokes = new string[lines.Count];
            for (int i = 0; i < strokes.Length; i++)
                strokes[i] = string.Join(" ", Array.ConvertAll(lines[i], p => p.X + "," + p.Y));
            return string.Join(";", strokes);
        }
    }
}
