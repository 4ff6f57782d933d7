// PLACEHOLDER (skeleton)
using System;
using System.Collections.Generic;
using System.Windows.Forms;
namespace NorleRio
{
    public class Signature : Control { public byte[] SignatureBits { get { throw new NotImplementedException(); } } }
    public class SignatureData { public SignatureData(byte[] bits) { } public List<System.Drawing.Point[]> Lines; public static string GetUPSFormat(List<System.Drawing.Point[]> lines) { throw new NotImplementedException(); } }
}
