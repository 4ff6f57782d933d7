/*
 * Loads country, province and service lists from database tables and quotes shipping rates for a
 * chosen country. The static loaders in Classes fill Global.validCountries and
 * Global.validServices, or return a province list, by running a query through NorleRio.SqlStmt,
 * reading each row and closing the statement in a finally block. RateEngine loads the country's
 * service rows, service codes, zone rates and package types when its Country property is set.
 * CalculateRate and CalculateAllServices then price packages from that cached data, and
 * CalculateRate reads Global.validServices for service names. The remaining classes are plain
 * holders for these rows and results.
 */
using System;
using System.Data.SqlServerCe;
using System.Collections.Generic;
using System.Web;
using System.Xml.Serialization;
using System.ComponentModel;

using LorreTro.Properties;

namespace LorreTro {
    public class Classes {
        /// <summary>
        /// Doubles each single quote so a value can sit inside a '...' literal in the formatted
        /// queries below, e.g. O'Hara becomes O''Hara; null is passed through as null.
        /// </summary>
        internal static string EscapeSql(string value) {
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// Global.validCountries is given a new empty list before the query runs, so if reading
        /// fails it keeps whatever rows were added up to that point rather than its earlier
        /// contents.
        /// </summary>
        public static void LoadCountries() {
            Global.validCountries = new List<CountryObj>();

            NorleRio.SqlStmt s = new NorleRio.SqlStmt();
            try {
                s.Execute("SELECT * FROM country ORDER BY name");
                while (s.Read()) {
                    // The CountryObj constructor takes the IATA code first, then the name, then
                    // ctry_code, so the column order here must match that signature and not the
                    // property order.
                    Global.validCountries.Add(new CountryObj(s.fetch("iata_code"), s.fetch("name"), s.fetch("ctry_code"), s.fetchBool("provreq"), s.fetchBool("isintl")));
                }
            }
            finally {
                s.Close();
            }
        }

        /// <summary>
        /// Returns the provinces whose ctry_code equals the given code, in ndx order; an unknown
        /// code yields an empty list.
        /// </summary>
        public static List<ProvinceObj> LoadProvinces(String ctryCode) {
            List<ProvinceObj> prov = new List<ProvinceObj>();

            NorleRio.SqlStmt s = new NorleRio.SqlStmt();
            try {
                s.Execute(String.Format("SELECT * FROM provinces WHERE ctry_code = '{0}' ORDER BY ndx", EscapeSql(ctryCode)));
                while (s.Read()) {
                    prov.Add(new ProvinceObj(s.fetch("name"), s.fetch("prov_code")));
                }
            }
            finally {
                s.Close();
            }

            return prov;
        }

        /// <summary>
        /// Rows are collected in a local list and only copied to Global.validServices after the
        /// loop, so a failed query leaves the previous array in place.
        /// </summary>
        public static void LoadServices() {
            List<ServiceObj> services = new List<ServiceObj>();

            NorleRio.SqlStmt s = new NorleRio.SqlStmt();
            try {
                s.Execute("SELECT * FROM services ORDER BY ndx");
                while (s.Read()) {
                    services.Add(new ServiceObj(s.fetch("code"), s.fetch("name")));
                }
            }
            finally {
                s.Close();
            }
            Global.validServices = services.ToArray();
        }
    }

    /// <summary>
    /// Holds rating data for one country at a time. Nothing is loaded until Country is set, and
    /// mServices stays null before that, so CalculateRate and CalculateAllServices need Country to
    /// be set first.
    /// </summary>
    public class RateEngine {
        private ServicesByCountry[] mServices;
        private CountryObj mCountry;
        private string[] mServiceCodes;
        private RateByZone[] mRates;
        private List<PackType> mPackTypes;

        public string[] ServiceCodes {
            get {
                return mServiceCodes;
            }
        }

        public List<PackType> PackTypes {
            get {
                return mPackTypes;
            }
        }

        /// <summary>
        /// Reads every servctry row for the current country; each row links a zone, a package type
        /// and a service code.
        /// </summary>
        private ServicesByCountry[] GetServicesByCountry() {
            List<ServicesByCountry> servs = new List<ServicesByCountry>();

            NorleRio.SqlStmt s = new NorleRio.SqlStmt();
            try {
                s.Execute(String.Format("SELECT * FROM servctry WHERE ctry_code = '{0}'", Classes.EscapeSql(mCountry.Code)));
                while (s.Read()) {
                    servs.Add(new ServicesByCountry(s.fetchInt("zone"), s.fetchInt("pkg_type"), s.fetch("serv_code")));
                }
            }
            finally {
                s.Close();
            }

            return servs.ToArray();
        }

        /// <summary>
        /// Loads every zonerate row for a zone across all services and package types; AddToRate
        /// later picks the matching entry from this array.
        /// </summary>
        private RateByZone[] GetRatesByZone(int zone) {
            List<RateByZone> rate = new List<RateByZone>();

            NorleRio.SqlStmt s = new NorleRio.SqlStmt();
            try {
                s.Execute(String.Format("SELECT * FROM zonerate WHERE zone = {0}", zone));
                while (s.Read()) {
                    rate.Add(new RateByZone(s.fetchInt("pkg_type"), s.fetch("serv_code"), s.fetchDouble("net_price"), s.fetchDouble("vat")));
                }
            }
            finally {
                s.Close();
            }

            return rate.ToArray();
        }

        /// <summary>
        /// Collects distinct service codes in first-seen order, e.g. rows A, B, A give [A, B].
        /// IndexOf makes this quadratic in the row count.
        /// </summary>
        private string[] AvailableServices() {
            List<string> serviceCodes = new List<string>();

            foreach ( ServicesByCountry sc in mServices ) {
                if ( serviceCodes.IndexOf(sc.ServiceCode) == -1 ) {
                    serviceCodes.Add(sc.ServiceCode);
                }
            }

            return serviceCodes.ToArray();
        }

        /// <summary>
        /// Keeps only those pkgtypes rows whose pkg_type appears in at least one servctry row for
        /// the country, whatever that row's service code is.
        /// </summary>
        private List<PackType> AvailablePackTypes() {
            List<PackType> ptypes = new List<PackType>();

            NorleRio.SqlStmt s = new NorleRio.SqlStmt();
            try {
                s.Execute("SELECT * FROM pkgtypes ORDER BY pkg_type");
                while ( s.Read() ) {
                    int pkgtype = s.fetchInt("pkg_type");
                    bool bFound = false;

                    foreach (ServicesByCountry sc in mServices) {
                        if (sc.PkgType == pkgtype) {
                            bFound = true;
                            break;
                        }
                    }
                    if (bFound) {
                        ptypes.Add(new PackType(s.fetchInt("pkg_type"), s.fetch("code"), s.fetch("name"), s.fetchInt("weight")));
                    }
                }
            }
            finally {
                s.Close();
            }
            return ptypes;
        }

        /// <summary>
        /// Adds the first zone rate that matches both service code and package type to the running
        /// totals and returns true; if none matches, the totals are left as they were and it
        /// returns false. Two packages of a type priced net 10, VAT 2 give totals of 20 and 4.
        /// </summary>
        private bool AddToRate(string servCode, int pkgType, ref Double net, ref Double vat) {
            bool bFound = false;

            foreach (RateByZone rz in mRates) {
                if (rz.PkgType == pkgType && rz.ServiceCode == servCode) {
                    bFound = true;

                    net += rz.NetPrice;
                    vat += rz.Vat;
                    break;
                }
            }

            return bFound;
        }

        /// <summary>
        /// The setter is the only place the cached data is built. Its order matters: mServices must
        /// be loaded before the service codes, the zone and the package types are derived from it.
        /// </summary>
        public CountryObj Country {
            get {
                return mCountry;
            }
            set {
                mCountry = value;
                mServices = GetServicesByCountry();
                mServiceCodes = AvailableServices();
                // Only the zone of the first servctry row is used, so rates for any other zone
                // listed for the country are not loaded. With no rows the rate array is empty
                // rather than null.
                mRates = mServices.Length > 0 ? GetRatesByZone(mServices[0].Zone) : new RateByZone[0];
                mPackTypes = AvailablePackTypes();
            }
        }

        /// <summary>
        /// Returns null and sets errMesg when the country has no services or when any package type
        /// has no rate for the service code. Otherwise it returns the summed net price and VAT.
        /// </summary>
        public RateObject CalculateRate(Package[] packages, string serviceCode, out string errMesg) {
            RateObject ro = null;
            errMesg = "";

            if (mServices.Length > 0) {
                bool bFound = true;
                Double netPrice = 0;
                Double vat = 0;

                // An empty packages array leaves bFound true and yields a RateObject with zero net
                // and VAT.
                foreach (Package pkg in packages) {
                    if (!AddToRate(serviceCode, pkg.PackingType.Index, ref netPrice, ref vat)) {
                        bFound = false;
                        errMesg = Resources.msgInvalidPkgType;
                        // Totals already added for earlier packages are discarded, because ro
                        // stays null.
                        break;
                    }
                }
                if (bFound) {
                    string serviceName = "";
                    // A code missing from Global.validServices still produces a rate, with an
                    // empty service name.
                    foreach (ServiceObj so in Global.validServices) {
                        if (so.Code == serviceCode) {
                            serviceName = so.Name;
                            break;
                        }
                    }

                    ro = new RateObject(serviceCode, serviceName, netPrice, vat);
                }
            }
            else {
                errMesg = Resources.msgNoServices;
            }
            return ro;
        }

        /// <summary>
        /// Prices the packages once for each cached service code and returns only the services for
        /// which every package has a rate, in mServiceCodes order. errMesg is set to an empty
        /// string and is not changed afterwards.
        /// </summary>
        public RateObject[] CalculateAllServices(Package[] packages, out string errMesg) {
            List<RateObject> ro = new List<RateObject>();

            errMesg = "";

            foreach ( string serviceCode in mServiceCodes ) {
                string serviceError;
                // The per-service message is not passed on; a service that cannot be priced is
                // simply left out of the result.
                RateObject r = CalculateRate(packages, serviceCode, out serviceError);
                if (r != null) {
                    ro.Add(r);
                }
            }
            return ro.ToArray();
        }
    }

    /// <summary>
    /// Service code and display name from the services table; both are set only by the constructor.
    /// </summary>
    public class ServiceObj {
        private string mCode;
        private string mName;

        public string Code {
            get {
                return mCode;
            }
        }

        public string Name {
            get {
                return mName;
            }
        }

        public ServiceObj(string code, string name) {
            mCode = code;
            mName = name;
        }
    }

    /// <summary>
    /// Result of one quote: the service's code and name plus the summed net price and VAT. Its
    /// values can be read but not changed after construction.
    /// </summary>
    public class RateObject {
        private Double mNetPrice;
        private Double mVat;
        private string mName;
        private string mCode;

        public Double NetPrice {
            get {
                return mNetPrice;
            }
        }

        public Double Vat {
            get {
                return mVat;
            }
        }

        public string Name {
            get {
                return mName;
            }
        }

        public string Code {
            get {
                return mCode;
            }
        }

        public RateObject(string code, string name, Double net, Double vat ) {
            mCode = code;
            mName = name;
            mNetPrice = net;
            mVat = vat;
        }
    }

    /// <summary>
    /// One zonerate row, the net price and VAT for a package type under a service code within the
    /// zone it was loaded for.
    /// </summary>
    public class RateByZone {
        private Double mNetPrice;
        private Double mVat;
        private int mPkgType;
        private string mServiceCode;

        public Double NetPrice {
            get {
                return mNetPrice;
            }
            set {
                mNetPrice = value;
            }
        }

        public Double Vat {
            get {
                return mVat;
            }
            set {
                mVat = value;
            }
        }

        public int PkgType {
            get {
                return mPkgType;
            }
            set {
                mPkgType = value;
            }
        }

        public string ServiceCode {
            get {
                return mServiceCode;
            }
            set {
                mServiceCode = value;
            }
        }

        public RateByZone(int pt, string sc, Double np, Double vat) {
            PkgType = pt;
            ServiceCode = sc;
            NetPrice = np;
            Vat = vat;
        }
    }

    /// <summary>
    /// One servctry row for the engine's current country; Zone supplies the rate zone and PkgType
    /// drives the package type filter.
    /// </summary>
    public class ServicesByCountry {
        private int mZone;
        private int mPkgType;
        private string mServiceCode;

        public int Zone {
            get {
                return mZone;
            }
            set {
                mZone = value;
            }
        }

        public int PkgType {
            get {
                return mPkgType;
            }
            set {
                mPkgType = value;
            }
        }

        public string ServiceCode {
            get {
                return mServiceCode;
            }
            set {
                mServiceCode = value;
            }
        }

        public ServicesByCountry(int z, int pt, string sc) {
            Zone = z;
            PkgType = pt;
            ServiceCode = sc;
        }
    }

    /// <summary>
    /// A package to be rated. Only PackingType.Index is used in pricing; Contents and DeclaredValue
    /// do not affect the price.
    /// </summary>
    public class Package {
        private PackType mPackType;
        private string mContents;
        private Double mDeclaredValue;

        public PackType PackingType {
            get {
                return mPackType;
            }
            set {
                mPackType = value;
            }
        }

        public string Contents {
            get {
                return mContents;
            }
            set {
                mContents = value;
            }
        }

        public Double DeclaredValue {
            get {
                return mDeclaredValue;
            }
            set {
                mDeclaredValue = value;
            }
        }

        public Package(PackType typ, string contents, Double declVal) {
            PackingType = typ;
            Contents = contents;
            DeclaredValue = declVal;
        }
    }

    /// <summary>
    /// A pkgtypes row; Index holds pkg_type and is compared with RateByZone.PkgType when pricing.
    /// </summary>
    public class PackType {
        private int mIndex;
        private string mCode;
        private string mDescription;
        private int mWeight;

        public int Index {
            get {
                return mIndex;
            }
            set {
                mIndex = value;
            }
        }

        public string Code {
            get {
                return mCode;
            }
            set {
                mCode = value;
            }
        }

        public string Description {
            get {
                return mDescription;
            }
            set {
                mDescription = value;
            }
        }

        public int Weight {
            get {
                return mWeight;
            }
            set {
                mWeight = value;
            }
        }

        public PackType(int index, string code, string desc, int wgt) {
            Index = index;
            Code = code;
            Description = desc;
            Weight = wgt;
        }

        /// <summary>
        /// Returns the description, so list controls showing PackType objects display the name
        /// column.
        /// </summary>
        public override string ToString() {
            return mDescription;
        }
    }

    public class ProvinceObj {
        private string mCode;
        private string mName;

        public string Code {
            get {
                return mCode;
            }
            set {
                mCode = value;
            }
        }

        public string Name {
            get {
                return mName;
            }
            set {
                mName = value;
            }
        }

        /// <summary>
        /// Takes the name before the code, the reverse of the property order; LoadProvinces passes
        /// them in that order.
        /// </summary>
        public ProvinceObj(string name, string code) {
            Code = code;
            Name = name;
        }

        public override string ToString() {
            return mName;
        }
    }

    /// <summary>
    /// Holds a tracking number, account number and status as plain settable values; ToString
    /// returns the tracking number.
    /// </summary>
    public class TrackObj {
        private string mTrackNo;
        private string mAcctNo;
        private string mStatus;

        public string TrackNo {
            get {
                return mTrackNo;
            }
            set {
                mTrackNo = value;
            }
        }

        public string AcctNo {
            get {
                return mAcctNo;
            }
            set {
                mAcctNo = value;
            }
        }

        public string Status {
            get {
                return mStatus;
            }
            set {
                mStatus = value;
            }
        }

        public TrackObj(string trackno, string acctno, string status) {
            TrackNo = trackno;
            AcctNo = acctno;
            Status = status;
        }

        public override string ToString() {
            return mTrackNo;
        }
    }

    /// <summary>
    /// A country row: the code used for province and service lookups, its IATA code, its name, and
    /// flags for whether a province is required and whether it is international.
    /// </summary>
    public class CountryObj {
        private string mCode;
        private string mIATACode;
        private string mName;
        private bool mProvRequired;
        private bool mIsInternational;

        public string Code {
            get {
                return mCode;
            }
            set {
                mCode = value;
            }
        }

        public string IATACode {
            get {
                return mIATACode;
            }
            set {
                mIATACode = value;
            }
        }

        public string Name {
            get {
                return mName;
            }
            set {
                mName = value;
            }
        }

        public bool ProvRequired {
            get {
                return mProvRequired;
            }
            set {
                mProvRequired = value;
            }
        }

        public bool IsInternational {
            get {
                return mIsInternational;
            }
            set {
                mIsInternational = value;
            }
        }

        public CountryObj(string iatacode, string name, string code, bool provReq, bool isInternational) {
            IATACode = iatacode;
            Code = code;
            Name = name;
            ProvRequired = provReq;
            IsInternational = isInternational;
        }

        /// <summary>
        /// Formats as the name, a dash, then the country code.
        /// </summary>
        public override string ToString() {
            return String.Format("{0} - {1}", mName, mCode);
        }
    }
}
