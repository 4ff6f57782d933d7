// PLACEHOLDER (skeleton)
using System;
using Symbol.Barcode;
namespace LorreTro
{
    public class BarCode
    {
        public Reader MyReader;
        public bool InitReader(EventHandler handler) { return false; }
        public void StartRead(EventHandler handler) { }
        public void StopRead() { }
        public void ShutDown() { }
    }
}
