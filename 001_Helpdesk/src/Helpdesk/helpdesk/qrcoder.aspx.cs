/*
 * Streams a JPEG QR code that encodes the barurl web.config setting followed by the assettag
 * request value.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using QRCoder;

namespace helpdesk.helpdesk
{
    public class QrCoder : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

            string assettag = Request["assettag"];
            var text = Helper.GetWebconfig("barurl") + assettag;
            QRCodeGenerator qrCodeGen = new QRCodeGenerator();
            // Error correction level Q, with neither forced UTF-8 nor a byte order mark.
            var qrcodeData = qrCodeGen.CreateQrCode(text,
                QRCodeGenerator.ECCLevel.Q, false, false);
            QRCode qr = new QRCode(qrcodeData);
            // 10 pixels per module, black on white, without quiet zones; with a null icon, the
            // icon size and border arguments have nothing to apply to.
            Bitmap img = qr.GetGraphic(10, Color.Black, Color.White, null, 15, 6, false);
            MemoryStream ms = new MemoryStream();
            img.Save(ms, ImageFormat.Jpeg);
            Response.ContentType = "image/Jpeg";
            Response.BinaryWrite(ms.ToArray());
        }
    }
}
