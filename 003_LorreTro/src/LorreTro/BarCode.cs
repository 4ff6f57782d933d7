using System;
using Symbol.Barcode;

namespace LorreTro
{
    /// <summary>
    /// The one scanner a form uses. StartRead arms a single read; its decode calls the handler,
    /// which takes the data from MyReader.GetNextReaderData() and arms the next read itself.
    /// After ShutDown every call but InitReader does nothing; InitReader makes a new reader and
    /// starts it reading with the handler.
    /// </summary>
    public class BarCode
    {
        public Reader MyReader;

        public bool InitReader(EventHandler handler)
        {
            MyReader = new Reader();
            StartRead(handler);
            return true;
        }

        public void StartRead(EventHandler handler)
        {
            if (MyReader != null) MyReader.Read(handler);
        }

        public void StopRead()
        {
            if (MyReader != null) MyReader.Cancel();
        }

        public void ShutDown()
        {
            if (MyReader != null) MyReader.Dispose();
            MyReader = null;
        }
    }
}
