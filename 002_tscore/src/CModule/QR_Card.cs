using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using CModule.Devices;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;
using tscore;
using ZXing;
using ZXing.QrCode;

namespace CModule
{
    /// <summary>
    /// A temporary access card for QVisio devices: a QR code that opens the chosen devices from
    /// date_validation_start for validation_length hours, validation_times times (0 = no limit).
    /// The card is shown as an image (create_qr), written to a one-page PDF (create_pdf: shown,
    /// printed on the default printer or kept for the mail), sent by mail through the program's
    /// mail service (send_mail), and recorded in ts_qrcards.
    /// </summary>
    public class QR_Card
    {
        /// <summary>The longest validity a card can have, in hours.</summary>
        public const int MaxValidationLength = 4095;

        /// <summary>Card of a demo (virtual device): marked DEMO on the card and in its content.</summary>
        public bool is_demo = false;
        /// <summary>Custom logo; null = the program's logo (ia_logo).</summary>
        public Image logo = null;
        /// <summary>Size a custom logo is fitted to.</summary>
        public Size logo_size = new Size(300, 120);
        /// <summary>Card title.</summary>
        public string note = "";
        /// <summary>Text added to the mail.</summary>
        public string email_note = "";
        public DateTime date_validation_start;
        /// <summary>Validity in hours from date_validation_start.</summary>
        public int validation_length;
        /// <summary>Accesses allowed; 0 = unlimited.</summary>
        public int validation_times;
        /// <summary>Who send_mail sends the card to.</summary>
        public List<mail_address> mailTo = new List<mail_address>();

        /// <summary>The card's own code (unique in ts_qrcards).</summary>
        public readonly string code;
        /// <summary>The PDF create_pdf wrote last.</summary>
        public string pdf_file = "";

        private readonly List<KeyValuePair<string, ts_devices>> devices = new List<KeyValuePair<string, ts_devices>>();
        private int db_id = 0;

        // card drawn at 300 dpi: 85.6 x 54 mm
        private const int CardWidth = 1011;
        private const int CardHeight = 638;

        /// <summary>A card valid from now for 24 hours, without a limit of accesses.</summary>
        public QR_Card() : this(DateTime.Now, DateTime.Now.AddDays(1).AddMinutes(-1), 0)
        {
        }

        /// <summary>
        /// A card valid from date_from (to the minute) to date_to included: 10:25 to 10:24 of the
        /// next day is 24 hours. The length is at least one hour and at most MaxValidationLength.
        /// </summary>
        public QR_Card(DateTime date_from, DateTime date_to, int times)
        {
            code = Guid.NewGuid().ToString("N").Substring(0, 16).ToUpperInvariant();
            date_validation_start = new DateTime(date_from.Year, date_from.Month, date_from.Day, date_from.Hour, date_from.Minute, 0);
            DateTime end = new DateTime(date_to.Year, date_to.Month, date_to.Day, date_to.Hour, date_to.Minute, 0);
            int hours = (int)Math.Ceiling(((end - date_validation_start).TotalMinutes + 1) / 60.0);
            validation_length = Math.Max(1, Math.Min(MaxValidationLength, hours));
            validation_times = Math.Max(0, times);
        }

        public void add_device(string serial, ts_devices devType)
        {
            if (!devices.Any(d => d.Key == serial))
            {
                devices.Add(new KeyValuePair<string, ts_devices>(serial, devType));
            }
        }

        /// <summary>
        /// What the QR code holds: the card code, the start (yyyyMMddHHmm), the hours, the accesses
        /// (0 = unlimited), the devices' serials and, for a demo card, the demo mark.
        /// </summary>
        public string content
        {
            get
            {
                var sb = new StringBuilder("QRCARD;v=1");
                sb.Append(";id=").Append(code);
                sb.Append(";from=").Append(date_validation_start.ToString("yyyyMMddHHmm"));
                sb.Append(";h=").Append(validation_length);
                sb.Append(";n=").Append(validation_times);
                sb.Append(";dev=").Append(string.Join(",", devices.Select(d => d.Key)));
                if (is_demo)
                {
                    sb.Append(";demo=1");
                }
                return sb.ToString();
            }
        }

        /// <summary>The QR code of the card's content.</summary>
        public Bitmap create_qr()
        {
            var writer = new BarcodeWriter
            {
                Format = BarcodeFormat.QR_CODE,
                Options = new QrCodeEncodingOptions
                {
                    Width = 480,
                    Height = 480,
                    Margin = 1,
                    CharacterSet = "UTF-8",
                    ErrorCorrection = ZXing.QrCode.Internal.ErrorCorrectionLevel.M
                }
            };
            return writer.Write(content);
        }

        /// <summary>The logo as the card shows it: fitted and centred in logo_size on white.</summary>
        public Image draw_qrlogo(Image image)
        {
            var bmp = new Bitmap(logo_size.Width, logo_size.Height);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                if (image != null)
                {
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    g.DrawImage(image, Fit(image.Size, new Rectangle(Point.Empty, logo_size)));
                }
            }
            return bmp;
        }

        /// <summary>The validity as the card prints it.</summary>
        private string[] validity_lines()
        {
            return new[]
            {
                "Valida dal " + date_validation_start.ToString("dd/MM/yyyy HH:mm"),
                "al " + date_validation_start.AddHours(validation_length).AddMinutes(-1).ToString("dd/MM/yyyy HH:mm"),
                "Accessi: " + (validation_times == 0 ? "illimitati" : validation_times.ToString())
            };
        }

        /// <summary>The whole card as an image (for direct printing), 85.6 x 54 mm at 300 dpi.</summary>
        public Bitmap create_card()
        {
            var bmp = new Bitmap(CardWidth, CardHeight);
            bmp.SetResolution(300, 300);
            using (Graphics g = Graphics.FromImage(bmp))
            using (Bitmap qr = create_qr())
            using (var title = new Font(FontFamily.GenericSansSerif, 44, FontStyle.Bold, GraphicsUnit.Pixel))
            using (var text = new Font(FontFamily.GenericSansSerif, 30, GraphicsUnit.Pixel))
            {
                g.Clear(Color.White);
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.FillRectangle(Brushes.SteelBlue, 0, 0, CardWidth, 110);
                if (mdlComune.ia_hand_qr != null)
                {
                    g.DrawImage(mdlComune.ia_hand_qr, Fit(mdlComune.ia_hand_qr.Size, new Rectangle(15, 10, 90, 90)));
                }
                g.DrawString(note, title, Brushes.White, new RectangleF(120, 25, CardWidth - 140, 70));
                g.DrawImage(qr, 30, 135, 470, 470);
                Image l = logo ?? mdlComune.ia_logo;
                if (l != null)
                {
                    g.DrawImage(l, Fit(l.Size, new Rectangle(540, 140, 440, 170)));
                }
                float y = 340;
                foreach (string line in validity_lines())
                {
                    g.DrawString(line, text, Brushes.Black, 540, y);
                    y += 50;
                }
                if (is_demo)
                {
                    using (var demo = new Font(FontFamily.GenericSansSerif, 90, FontStyle.Bold, GraphicsUnit.Pixel))
                    using (var b = new SolidBrush(Color.FromArgb(90, Color.Red)))
                    {
                        g.DrawString("DEMO", demo, b, 560, 500);
                    }
                }
                g.DrawRectangle(Pens.Gray, 0, 0, CardWidth - 1, CardHeight - 1);
            }
            return bmp;
        }

        /// <summary>
        /// Writes the card to a one-page PDF in the temporary folder and records it in ts_qrcards.
        /// make: open the PDF for the user; direct_print: send the card to the default printer.
        /// </summary>
        public bool create_pdf(bool make = true, bool direct_print = false)
        {
            try
            {
                string folder = string.IsNullOrEmpty(mdlComune.qr_tmpFolder) ? Path.GetTempPath() : mdlComune.qr_tmpFolder;
                Directory.CreateDirectory(folder);
                pdf_file = Path.Combine(folder, "qrcard_" + code + ".pdf");
                write_pdf(pdf_file);
                save();

                if (direct_print)
                {
                    using (Bitmap card = create_card())
                    using (var pd = new PrintDocument())
                    {
                        pd.DocumentName = "QR-Card " + code;
                        pd.PrintPage += (s, e) =>
                        {
                            // the card at its real size (hundredths of an inch) in the top-left margin
                            e.Graphics.DrawImage(card, new RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, 337, 213));
                            e.HasMorePages = false;
                        };
                        pd.Print();
                    }
                }
                if (make)
                {
                    // the card is made even where no program opens a PDF (Mono without a desktop)
                    try
                    {
                        Process.Start(new ProcessStartInfo(pdf_file) { UseShellExecute = true });
                    }
                    catch (System.ComponentModel.Win32Exception ex)
                    {
                        tsglobal.WriteLog("[QR_Card] create_pdf: " + pdf_file + " not opened: " + ex.Message);
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("[QR_Card] create_pdf: " + ex.Message);
                return false;
            }
        }

        /// <summary>The PDF: an A4 page with the card at its real size, ready to cut out.</summary>
        public void write_pdf(string path)
        {
            QrFontResolver.Register();
            using (var doc = new PdfDocument())
            {
                doc.Info.Title = "QR-Card " + code;
                PdfPage page = doc.AddPage();
                page.Size = PdfSharp.PageSize.A4;
                using (XGraphics g = XGraphics.FromPdfPage(page))
                {
                    double mm = 72 / 25.4;
                    double x0 = (page.Width.Point - 85.6 * mm) / 2, y0 = 20 * mm, w = 85.6 * mm, h = 54 * mm;
                    var cut = new XPen(XColors.Gray, 0.5) { DashStyle = XDashStyle.Dash };
                    g.DrawRectangle(cut, x0, y0, w, h);
                    g.DrawRectangle(XBrushes.SteelBlue, x0, y0, w, 9.3 * mm);
                    if (mdlComune.ia_hand_qr != null)
                    {
                        DrawImage(g, mdlComune.ia_hand_qr, new XRect(x0 + 1.3 * mm, y0 + 0.8 * mm, 7.6 * mm, 7.6 * mm));
                    }
                    g.DrawString(note, new XFont(QrFontResolver.Family, 10), XBrushes.White, new XRect(x0 + 10 * mm, y0, w - 12 * mm, 9.3 * mm), XStringFormats.CenterLeft);
                    using (Bitmap qr = create_qr())
                    {
                        DrawImage(g, qr, new XRect(x0 + 2.5 * mm, y0 + 11.5 * mm, 39.8 * mm, 39.8 * mm));
                    }
                    Image l = logo ?? mdlComune.ia_logo;
                    if (l != null)
                    {
                        DrawImage(g, l, new XRect(x0 + 45.7 * mm, y0 + 12 * mm, 37.2 * mm, 14.4 * mm));
                    }
                    var text = new XFont(QrFontResolver.Family, 7);
                    double y = y0 + 31 * mm;
                    foreach (string line in validity_lines())
                    {
                        g.DrawString(line, text, XBrushes.Black, x0 + 45.7 * mm, y);
                        y += 4.5 * mm;
                    }
                    if (is_demo)
                    {
                        g.DrawString("DEMO", new XFont(QrFontResolver.Family, 22), new XSolidBrush(XColor.FromArgb(90, 255, 0, 0)), x0 + 50 * mm, y0 + 50 * mm);
                    }
                }
                doc.Save(path);
            }
        }

        /// <summary>
        /// Mails the card to mailTo through the program's mail service: the mail text
        /// (qrcard_email_text) with the title, the validity, the mail note and the card itself as
        /// an image. The recipients are recorded with the card.
        /// </summary>
        public bool send_mail()
        {
            if (mailTo == null || mailTo.Count == 0)
            {
                return false;
            }
            try
            {
                if (db_id <= 0)
                {
                    save();
                }
                var mail = new mdlCloud.ts_web_send_mail();
                mail.MailTo.AddRange(mailTo);
                mail.MailFrom = new mail_address("qrcard@cloudservices.example", "QR-Card");
                mail.MailSubject = string.IsNullOrEmpty(note) ? "QR-Card" : "QR-Card - " + note;
                mail.MailBody = mail_body();
                if (!mail.Send())
                {
                    return false;
                }
                ToolKit.mysql.Execute("UPDATE ts_qrcards SET mailTo = @to, email_note = @note WHERE id = @id", string.Join(";", mailTo.Select(m => m.address)), email_note ?? "", db_id);
                return true;
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("[QR_Card] send_mail: " + ex.Message);
                return false;
            }
        }

        /// <summary>The mail text with the title, the validity, the mail note and the card (PNG) before its end.</summary>
        private string mail_body()
        {
            string body = mdlComune.qrcard_email_text ?? "<html><body></body></html>";
            var sb = new StringBuilder();
            if (!string.IsNullOrEmpty(note))
            {
                sb.Append("<p><b>").Append(WebUtility.HtmlEncode(note)).Append("</b></p>");
            }
            sb.Append("<p>").Append(string.Join("<br/>", validity_lines().Select(WebUtility.HtmlEncode))).Append("</p>");
            if (!string.IsNullOrEmpty(email_note))
            {
                sb.Append("<p>").Append(WebUtility.HtmlEncode(email_note)).Append("</p>");
            }
            using (Bitmap card = create_card())
            using (var ms = new MemoryStream())
            {
                card.Save(ms, ImageFormat.Png);
                sb.Append("<p><img alt=\"QR-Card\" src=\"data:image/png;base64,").Append(Convert.ToBase64String(ms.ToArray())).Append("\"/></p>");
            }
            int end = body.LastIndexOf("</body>", StringComparison.OrdinalIgnoreCase);
            return end < 0 ? body + sb : body.Insert(end, sb.ToString());
        }

        /// <summary>Records the card in ts_qrcards (once; a second call updates the row).</summary>
        private void save()
        {
            object[] values = { note ?? "", email_note ?? "", string.Join(",", devices.Select(d => d.Key)), content, date_validation_start, validation_length, validation_times, is_demo };
            if (db_id > 0)
            {
                ToolKit.mysql.Execute("UPDATE ts_qrcards SET note = @note, email_note = @en, devices = @dev, content = @c, date_validation_start = @ds, validation_length = @vl, validation_times = @vt, demo = @demo WHERE id = @id", values.Concat(new object[] { db_id }).ToArray());
            }
            else
            {
                db_id = ToolKit.mysql.Execute_ReturnInsert("INSERT INTO ts_qrcards (code, note, email_note, devices, content, date_validation_start, validation_length, validation_times, demo) VALUES (@code, @note, @en, @dev, @c, @ds, @vl, @vt, @demo)", new object[] { code }.Concat(values).ToArray());
            }
        }

        private static void DrawImage(XGraphics g, Image image, XRect box)
        {
            double k = Math.Min(box.Width / image.Width, box.Height / image.Height);
            double w = image.Width * k, h = image.Height * k;
            using (var ms = new MemoryStream())
            {
                image.Save(ms, ImageFormat.Png);
                ms.Position = 0;
                g.DrawImage(XImage.FromStream(ms), box.X + (box.Width - w) / 2, box.Y + (box.Height - h) / 2, w, h);
            }
        }

        /// <summary>The largest rectangle of size's proportions centred in box.</summary>
        private static Rectangle Fit(Size size, Rectangle box)
        {
            double k = Math.Min((double)box.Width / size.Width, (double)box.Height / size.Height);
            int w = (int)(size.Width * k), h = (int)(size.Height * k);
            return new Rectangle(box.X + (box.Width - w) / 2, box.Y + (box.Height - h) / 2, w, h);
        }

        /// <summary>The card's PDF font: the program's QR-Card font (qrcard_font), for every family.</summary>
        private class QrFontResolver : IFontResolver
        {
            public const string Family = "QRCard";
            private static readonly object Lock = new object();

            public static void Register()
            {
                lock (Lock)
                {
                    if (GlobalFontSettings.FontResolver == null)
                    {
                        GlobalFontSettings.FontResolver = new QrFontResolver();
                    }
                }
            }

            public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
            {
                return new FontResolverInfo(Family);
            }

            public byte[] GetFont(string faceName)
            {
                return mdlComune.qrcard_font;
            }
        }
    }
}
