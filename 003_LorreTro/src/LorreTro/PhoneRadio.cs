using System.Net.NetworkInformation;

namespace LorreTro
{
    /// <summary>
    /// The handheld's phone radio, which carries the GPRS data link. Here the host's own network
    /// stands in for GPRS: the host keeps its links up, so the radio only reports on them.
    /// </summary>
    public class PhoneRadio
    {
        /// <summary>
        /// True while the host has a network interface that is not down (loopback counts: the
        /// stand-in server is there).
        /// </summary>
        public bool DataLinkUp
        {
            get
            {
                foreach (NetworkInterface ni in NetworkInterface.GetAllNetworkInterfaces())
                    if (ni.OperationalStatus != OperationalStatus.Down)
                        return true;
                return false;
            }
        }
    }
}
