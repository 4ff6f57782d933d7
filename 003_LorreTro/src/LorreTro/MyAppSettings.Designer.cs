using System;

namespace LorreTro {
    
    
    /// <summary>
    /// Represents a set of application settings.
    /// </summary>
    internal class MyAppSettings: NorleRio.BaseAppSettings {
        
        private static MyAppSettings defaultInstance = new MyAppSettings();
        
        public static MyAppSettings Default {
            get {
                return defaultInstance;
            }
        }
        
        public MyAppSettings() {
        
        }

        public MyAppSettings(string path): base(path) {

        }

        public string URL
        {
            get
            {
                return GetKeyDefault("URL", @"https://tpd.example/tpd/ws/");
            }
            set
            {
                ChangeKey("URL", value);
            }
        }
        public string TODurl
        {
            get
            {
                return GetKeyDefault("TODurl", @"https://tod.example/tod/ws/");
            }
            set
            {
                ChangeKey("TODurl", value);
            }
        }
        public string RatingURL
        {
            get
            {
                return GetKeyDefault("RatingURL", @"https://203.0.113.10:8443/tpd/ws/tpd");
            }
            set
            {
                ChangeKey("RatingURL", value);
            }
        }
        public string AccessLicense
        {
            get
            {
                return GetKeyDefault("AccessLicense", @"ACCESS_LICENSE_PLACEHOLDER");
            }
            set
            {
                ChangeKey("AccessLicense", value);
            }
        }
        public string UserName
        {
            get
            {
                return GetKeyDefault("UserName", @"USERNAME_PLACEHOLDER");
            }
            set
            {
                ChangeKey("UserName", value);
            }
        }
        public string Password
        {
            get
            {
                return GetKeyDefault("Password", @"PASSWORD_PLACEHOLDER");
            }
            set
            {
                ChangeKey("Password", value);
            }
        }

        public long BluetoothPrinterAddr
        {
            get
            {
                return GetKeyInt64("BluetoothPrinterAddr");
            }
            set
            {
                ChangeKey("BluetoothPrinterAddr", value);
            }
        }

        public string BluetoothPrinterName
        {
            get
            {
                return this["BluetoothPrinterName"];
            }
            set
            {
                ChangeKey("BluetoothPrinterName", value);
            }
        }

        public bool GPRSEnabled
        {
            get
            {
                return GetKeyDefault("GPRSEnabled", true);
            }
            set
            {
                ChangeKey("GPRSEnabled", value);
            }
        }

        public bool Commissioned {
            get { 
                return GetKeyDefault("Commissioned", false); 
            }
            set{
                ChangeKey("Commissioned", value);
            }
        }


        public static string Encrypt(string toEncrypt, bool useHashing)
        {
            byte[] keyArray;
            byte[] toEncryptArray = System.Text.UTF8Encoding.UTF8.GetBytes(toEncrypt);
            string key = String.Format("KEY_PREFIX_PLACEHOLDER{0}", Global.GetRegDeviceID());

            if (useHashing)
            {
                System.Security.Cryptography.MD5CryptoServiceProvider hashmd5 = new System.Security.Cryptography.MD5CryptoServiceProvider();
                keyArray = hashmd5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(key));
                hashmd5.Clear();
            }
            else
                keyArray = System.Text.UTF8Encoding.UTF8.GetBytes(key);

            System.Security.Cryptography.TripleDESCryptoServiceProvider tdes = new System.Security.Cryptography.TripleDESCryptoServiceProvider();

            tdes.Key = keyArray;
            tdes.Mode = System.Security.Cryptography.CipherMode.ECB;
            tdes.Padding = System.Security.Cryptography.PaddingMode.PKCS7;

            System.Security.Cryptography.ICryptoTransform cTransform = tdes.CreateEncryptor();
            byte[] resultArray = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length);

            tdes.Clear();
            return Convert.ToBase64String(resultArray, 0, resultArray.Length);
        }

        public static string Decrypt(string cipherString, bool useHashing)
        {
            string retVal = string.Empty;
            try
            {
                byte[] keyArray;
                byte[] toEncryptArray = Convert.FromBase64String(cipherString);
                string key = String.Format("KEY_PREFIX_PLACEHOLDER{0}", Global.GetRegDeviceID());

                if (useHashing)
                {
                    System.Security.Cryptography.MD5CryptoServiceProvider hashmd5 = new System.Security.Cryptography.MD5CryptoServiceProvider();
                    keyArray = hashmd5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(key));
                    hashmd5.Clear();
                }
                else
                    keyArray = System.Text.UTF8Encoding.UTF8.GetBytes(key);

                System.Security.Cryptography.TripleDESCryptoServiceProvider tdes = new System.Security.Cryptography.TripleDESCryptoServiceProvider();

                tdes.Key = keyArray;
                tdes.Mode = System.Security.Cryptography.CipherMode.ECB;
                tdes.Padding = System.Security.Cryptography.PaddingMode.PKCS7;

                System.Security.Cryptography.ICryptoTransform cTransform = tdes.CreateDecryptor();
                byte[] resultArray = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length);

                tdes.Clear();

                retVal = System.Text.UTF8Encoding.UTF8.GetString(resultArray, 0, resultArray.Length);
            }
            catch{}
            return retVal;
        }

        public string TODKey
        {
            get
            {
                if (ContainsKey("TODKey"))
                {
                    ChangeKey("TODKeyEnc", Encrypt(this["TODKey"], true));
                    RemoveKey("TODKey");
                    Save();
                }

                string Encrypted = GetKeyDefault("TODKeyEnc", string.Empty);
                
                return Decrypt(Encrypted, true);
            }
            set
            {
                ChangeKey("TODKeyEnc", Encrypt(value, true));

            }
        }

        /// <summary>
        /// Last time an update was checked for
        /// </summary>
        public DateTime LastCheckForUpdate
        {
            get
            {
                return GetKeyDefault("LastCheckForUpdate", DateTime.MinValue);
                
            }
            set
            {
                ChangeKey("LastCheckForUpdate", value);
            }
        }

        public string Location
        {
            get
            {
                string location = "";
                try
                {
                    location = GetKeyDefault("Location", "");
                }
                catch
                {
                }
                return location;
            }
            set
            {
                ChangeKey("Location", value);
            }
        }
        public string SLIC
        {
            get
            {
                return GetKeyDefault("Slic", "");
            }
            set
            {
                ChangeKey("Slic", value);
            }
        }
        public string LocationName
        {
            get
            {
                return GetKeyDefault("LocationName", "");
            }
            set
            {
                ChangeKey("LocationName", value);
            }
        }

        public string AddressLine1
        {
            get
            {
                return GetKeyDefault("Address1", "");
            }
            set
            {
                ChangeKey("Address1", value);
            }
        }
        public string AddressCity
        {
            get
            {
                return GetKeyDefault("City", "");
            }
            set
            {
                ChangeKey("City", value);
            }
        }
        public string AddressProvince
        {
            get
            {
                return GetKeyDefault("Province", "");
            }
            set
            {
                ChangeKey("Province", value);
            }
        }
        public string AddressPostal
        {
            get
            {
                return GetKeyDefault("Postal", "");
            }
            set
            {
                ChangeKey("Postal", value);
            }
        }
        public string AddressCountry
        {
            get
            {
                return GetKeyDefault("Country", "");
            }
            set
            {
                ChangeKey("Country", value);
            }
        }
        /// <summary>
        /// Password of the admin login
        /// </summary>
        public string AdminPassword
        {
            get
            {
                return GetKeyDefault("AdminPassword", "GLOBAL");
            }
        }
        public string DatabasePassword
        {
            get
            {
                return GetKeyDefault("DatabasePassword", "<database-password>");
            }
        }
    }
}
