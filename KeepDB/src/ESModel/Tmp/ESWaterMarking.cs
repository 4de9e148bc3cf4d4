using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Xml;

/// <summary>
/// The watermark of a sheet (RtId, SheetId; "" and 0 for the application's default). Its XML:
/// &lt;WaterMarking type="0|1" image="file" word="text" size="36" color="#C0C0C0" angle="-30"/&gt;.
/// </summary>
public class ESWaterMarking
{
    /// <summary>Type 1: a ready image (ImagePath); else the text Word drawn by CreatePic.</summary>
    public class Mark
    {
        public int Type;
        public string ImagePath = "";
        public string Word = "";
        public float Size = 36;
        public string Color = "#C0C0C0";
        public float Angle = -30;

        /// <summary>Draws Word, turned by Angle, on a transparent PNG at path.</summary>
        public void CreatePic(string path, bool bold)
        {
            using (Font f = new Font(FontFamily.GenericSansSerif, Size, bold ? FontStyle.Bold : FontStyle.Regular))
            {
                SizeF s;
                using (Bitmap m = new Bitmap(1, 1)) using (Graphics g = Graphics.FromImage(m)) s = g.MeasureString(Word, f);
                int d = (int)Math.Ceiling(Math.Sqrt(s.Width * s.Width + s.Height * s.Height));
                using (Bitmap b = new Bitmap(d, d))
                using (Graphics g = Graphics.FromImage(b))
                using (Brush br = new SolidBrush(ColorTranslator.FromHtml(Color)))
                {
                    g.TranslateTransform(d / 2f, d / 2f);
                    g.RotateTransform(Angle);
                    g.DrawString(Word, f, br, -s.Width / 2, -s.Height / 2);
                    b.Save(path, ImageFormat.Png);
                }
            }
        }
    }

    public string RtId = "";
    public int SheetId;
    public Mark WaterMarking = new Mark();

    public void FromXml(XmlElement el, bool withImage)
    {
        Mark m = new Mark();
        float v;
        m.Type = el.GetAttribute("type") == "1" ? 1 : 0;
        if (withImage) m.ImagePath = el.GetAttribute("image");
        m.Word = el.GetAttribute("word");
        if (float.TryParse(el.GetAttribute("size"), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out v)) m.Size = v;
        if (el.HasAttribute("color")) m.Color = el.GetAttribute("color");
        if (float.TryParse(el.GetAttribute("angle"), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out v)) m.Angle = v;
        WaterMarking = m;
    }

    public string ToXml()
    {
        XmlDocument d = new XmlDocument();
        XmlElement e = d.CreateElement("WaterMarking");
        e.SetAttribute("type", WaterMarking.Type.ToString());
        e.SetAttribute("image", WaterMarking.ImagePath);
        e.SetAttribute("word", WaterMarking.Word);
        e.SetAttribute("size", WaterMarking.Size.ToString(System.Globalization.CultureInfo.InvariantCulture));
        e.SetAttribute("color", WaterMarking.Color);
        e.SetAttribute("angle", WaterMarking.Angle.ToString(System.Globalization.CultureInfo.InvariantCulture));
        return e.OuterXml;
    }
}
