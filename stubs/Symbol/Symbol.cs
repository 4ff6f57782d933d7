// PLACEHOLDER (skeleton): replaced by the scanner and terminal stand-in.
using System;
namespace Symbol { public enum Results { SUCCESS, FAILURE } }
namespace Symbol.Barcode
{
    public class ReaderData { public Symbol.Results Result; public string Text; }
    public class Reader : IDisposable { public ReaderData GetNextReaderData() { throw new NotImplementedException(); } public void Dispose() { } }
}
namespace Symbol.ResourceCoordination { public class TerminalInfo { public string ESN { get { throw new NotImplementedException(); } } } }
