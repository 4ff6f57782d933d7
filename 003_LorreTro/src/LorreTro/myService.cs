using System.Net;

namespace LorreTro
{
    /// <summary>
    /// The parcel service as the program uses it: the proxy, plus raising the data link before
    /// each upload.
    /// </summary>
    public class myService : TPDWebReference.TPDService
    {
        /// <summary>
        /// When the device sends over GPRS, makes sure the phone radio's data link is up; a link
        /// that is down fails the call like any other communication error.
        /// </summary>
        public void RaiseGPRSConnection()
        {
            if (MyAppSettings.Default.GPRSEnabled && !Global.phoneRadio.DataLinkUp)
                throw new WebException("GPRS data link is down", WebExceptionStatus.ConnectFailure);
        }
    }

    /// <summary>
    /// The tracking-device service (commissioning and updates) as the program uses it.
    /// </summary>
    public class myTODService : TODWebReference.TODService
    {
    }
}
