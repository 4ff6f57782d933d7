/*
 * Manages one Bluetooth serial-port link to a device identified by a numeric address, plus device
 * discovery and pairing. Connect needs Address set, either directly or through the two-argument
 * overload, and first drops any earlier link through Disconnect. Write then sends data in chunks
 * on the stream that Connect obtained. Pair relies on Pin being set beforehand.
 */
using System;
using InTheHand.Net;
using InTheHand.Net.Bluetooth;
using InTheHand.Net.Sockets;
using System.IO;
using System.Windows.Forms;
using LorreTro.Properties;

namespace LorreTro
{
    class BluetoothDevice
    {
        #region Private Members

        BluetoothClient mClient;
        private Stream mDeviceStream;
        private String mName;
        /// <summary>
        /// -1 marks an address that has not been set; Connect throws while it holds this value.
        /// </summary>
        private long mAddress = -1;
        private String mPin;
        #endregion

        #region Public Properties

        /// <summary>
        /// Proklady portu
        /// </summary>
        public long Address
        {
            get { return mAddress; }
            set { mAddress = value; }
        }

        /// <summary>
        /// Název přístroje na portu
        /// </summary>
        public String Name
        {
            get { return mName; }
            set { mName = value; }
        }

        /// <summary>
        /// Datový stream posledního připojeného portu
        /// </summary>
        public Stream DeviceStream
        {
            get { return mDeviceStream; }
        }

        /// <summary>
        /// Propojen ili ne
        /// </summary>
        public bool Connected
        {
            // True while both client and stream are held; the link itself is not probed.
            get { return ((mClient != null) && (mDeviceStream != null)); }
        }

        public string Pin
        {
            get { return mPin; }
            set { mPin = value;  }
        }

        #endregion

        #region Public methods

        public bool Connect()
        {
            bool ret = false;

            if (mAddress == -1)
                throw new ArgumentException(Resources.msgBluetoothAddressException);

            // Releases any earlier stream and client before the fields are replaced.
            Disconnect();

            BluetoothAddress addr = new BluetoothAddress(mAddress);
            mClient = new BluetoothClient();
            
            //Make a connection to the serial port service
            mClient.Connect(addr, BluetoothService.SerialPort);
            mDeviceStream = mClient.GetStream();
            // Failures arrive as exceptions from the library call, so this path only returns true.
            ret = true;
            return ret;
        }

        // uses my own loop due to connection speed issues
        public void Write(byte[] b, int offset, int length)
        {
            // length acts as an end position compared with offset: offset 0 and length 2500 write
            // 1000 bytes at 0, 1000 at 1000 and 500 at 2000, then stop with offset at 3000.
            while (offset < length)
            {
                int len;    // length to write
                if ((offset + 1000) <= length)
                    len = 1000;
                else
                    len = length - offset;
                mDeviceStream.Write(b, offset, len);
                TimeSpan now;
                now = new TimeSpan(DateTime.Now.Ticks);

                // Pauses about 100 ms per chunk while still pumping window messages, so the UI
                // keeps responding.
                while (new TimeSpan(DateTime.Now.Ticks).Subtract(now).TotalMilliseconds < 100f)
                {
                    Application.DoEvents();
                }
                offset += 1000;
            }
        }


        public bool Connect(long address, String name)
        {
            mAddress = address;
            mName = name;
            return Connect();
        }

        public void Disconnect()
        {
            try
            {
                if (mDeviceStream != null)
                {
                    mDeviceStream.Close();
                    mDeviceStream = null;
                }
                if (mClient != null)
                {
                    mClient.Close();
                    mClient = null;
                }
            }
            catch
            {
            }
        }

         
        public BluetoothDeviceInfo[] Discover()
        {
            // Uses its own client, disposed afterwards, so an open connection is untouched.
            using (BluetoothClient btClient = new BluetoothClient())
                return System.Linq.Enumerable.ToArray(btClient.DiscoverDevices());  
         }

        public bool Pair(BluetoothDeviceInfo btInfo)
        {
            bool bPaired = true;

            // Already authenticated devices count as paired without sending a request.
            if (!btInfo.Authenticated)
            {
                bPaired = BluetoothSecurity.PairRequest(btInfo.DeviceAddress, mPin );
            }

            return bPaired;
        }
        #endregion
    }
}
