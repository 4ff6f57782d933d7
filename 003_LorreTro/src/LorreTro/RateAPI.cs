/*
 * Turns an address and packages into rating-service request types and sends a rate request, with a
 * bounded retry. BuildShipToAddressType and PackageToPackageType convert the program's data into
 * the service's generated classes. RequestRate assembles the full request around them, with
 * shipper and ship-from addresses fixed in code and credentials from MyAppSettings.Default. It
 * reports the outcome through a bool and three out parameters. NewPackage builds the same package
 * shape from a code and a weight, but RequestRate uses PackageToPackageType instead.
 */
using System;

namespace LorreTro
{
    /// <summary>
    /// All members are static and the class has no fields, so each call builds its objects afresh
    /// from its arguments and settings.
    /// </summary>
    class RateAPI
    {
        /// <summary>
        /// Fills only the first of three address lines; the other two are sent as empty strings.
        /// </summary>
        public static RateWebReference.ShipToAddressType BuildShipToAddressType(string addr, string city, string postal, string prov, string ctryCode)
        {
            RateWebReference.ShipToAddressType address = new RateWebReference.ShipToAddressType();

            // A fresh three-slot array on each call; only slot 0 is replaced, so slots 1 and 2
            // hold empty strings rather than null.
            string[] addrLine = new string[] { "", "", "" };
            addrLine[0] = addr;
            // The address keeps this array itself, and a null addr is stored in slot 0 as is.
            address.AddressLine = addrLine;
            address.City = city;
            address.PostalCode = postal;
            address.StateProvinceCode = prov;
            address.CountryCode = ctryCode;

            return address;
        }

        /// <summary>
        /// The weight is sent as a whole number of kilograms, for example 3 becomes "3" with unit
        /// KGS.
        /// </summary>
        public static RateWebReference.PackageType NewPackage(string code, int weight)
        {
            RateWebReference.PackageType package = new RateWebReference.PackageType();
            RateWebReference.PackageWeightType pkgWeight = new RateWebReference.PackageWeightType();
            pkgWeight.Weight = weight.ToString();

            // The unit is always kilograms, so the caller must pass a weight already in kilograms.
            RateWebReference.CodeDescriptionType unit = new RateWebReference.CodeDescriptionType();
            unit.Code = "KGS";
            unit.Description = "kilograms";
            pkgWeight.UnitOfMeasurement = unit;
            package.PackageWeight = pkgWeight;

            RateWebReference.CodeDescriptionType pkgType = new RateWebReference.CodeDescriptionType();
            // The caller's code is used unchanged, with no description set.
            pkgType.Code = code;
            package.PackagingType = pkgType;

            return package;
        }

        /// <summary>
        /// Produces one entry per input package in the same order; an empty input gives an empty
        /// array. Each weight and code come from the package's PackingType.
        /// </summary>
        public static RateWebReference.PackageType[] PackageToPackageType(Package[] packages)
        {
            // The output has the same length as the input; a null array throws here before
            // anything is built.
            RateWebReference.PackageType[] packageTypes = new RateWebReference.PackageType[packages.Length];

            for (int i = 0; i < packages.Length; i++)
            {
                RateWebReference.PackageType package = new RateWebReference.PackageType();
                RateWebReference.PackageWeightType pkgWeight = new RateWebReference.PackageWeightType();
                // Every package needs a non-null PackingType, or this line throws.
                pkgWeight.Weight = packages[i].PackingType.Weight.ToString();

                RateWebReference.CodeDescriptionType unit = new RateWebReference.CodeDescriptionType();
                unit.Code = "KGS";
                unit.Description = "kilograms";
                pkgWeight.UnitOfMeasurement = unit;
                package.PackageWeight = pkgWeight;

                RateWebReference.CodeDescriptionType pkgType = new RateWebReference.CodeDescriptionType();
                pkgType.Code = packages[i].PackingType.Code;
                package.PackagingType = pkgType;

                packageTypes[i] = package;
            }

            return packageTypes;
        }

        /// <summary>
        /// Returns true only once ProcessRate has returned without throwing, and only then is
        /// rateResponse set. On failure rateResponse stays null, and errTitle and errMessage
        /// describe the error that ended the loop, if any.
        /// </summary>
        public static bool RequestRate(RateWebReference.ShipToAddressType shipToAddress, Package[] packages, out RateWebReference.RateResponse rateResponse, out string errTitle, out string errMessage)
        {
            bool success = false;

            // Out parameters must be assigned before any return, so all three start as null; the
            // failure handlers overwrite only the two error strings.
            rateResponse = null;
            errMessage = null;
            errTitle = null;
            // Up to three attempts. A SOAP fault or any error without "transport" in its message
            // ends the loop at once. Errors mentioning "transport" are retried. If all three
            // attempts fail that way, the method returns false with errTitle and errMessage still
            // null.
            int retries = 3;

            // Leaves the loop on success, when a handler forces retries to 0, or after the third
            // attempt, as retries goes 3, 2, 1, 0.
            while (retries > 0 && !success)
            {
                try
                {
                    // Decremented before the request is built and sent, so an attempt that throws
                    // still counts; if every attempt fails with a transport error, the loop runs
                    // exactly three times.
                    retries--;
                    // The service object and the whole request are rebuilt on every attempt.
                    RateWebReference.RateService rate = new RateWebReference.RateService();
                    rate.Url = "https://onlinetools.ups.com/webservices/Rate";

                    #region "  Request Object "
                    RateWebReference.RateRequest request = new RateWebReference.RateRequest();
                    RateWebReference.UPSSecurity upss = new RateWebReference.UPSSecurity();
                    RateWebReference.UPSSecurityServiceAccessToken upssSvcAccessToken = new RateWebReference.UPSSecurityServiceAccessToken();

                    // Credentials are read from MyAppSettings.Default again on each attempt.
                    upssSvcAccessToken.AccessLicenseNumber = MyAppSettings.Default.AccessLicense;
                    upss.ServiceAccessToken = upssSvcAccessToken;

                    RateWebReference.UPSSecurityUsernameToken upssUsrNameToken = new RateWebReference.UPSSecurityUsernameToken();

                    upssUsrNameToken.Username = MyAppSettings.Default.UserName;
                    upssUsrNameToken.Password = MyAppSettings.Default.Password;
                    upss.UsernameToken = upssUsrNameToken;

                    rate.UPSSecurityValue = upss;

                    RateWebReference.RequestType requestType = new RateWebReference.RequestType();

                    string[] requestOption = new string[1];
                    requestOption[0] = "Shop";
                    requestType.RequestOption = requestOption;

                    request.Request = requestType;

                    RateWebReference.ShipmentType shipment = new RateWebReference.ShipmentType();

                    RateWebReference.ShipperType shipper = new RateWebReference.ShipperType();

                    shipper.ShipperNumber = "<shipper-number>";
                    RateWebReference.AddressType shipperAddress = new RateWebReference.AddressType();
                    // This one array is shared by the shipper and ship-from addresses, so a change
                    // to either line affects both.
                    string[] addrLine = new string[2];
                    addrLine[0] = "EXAMPLE STR. 1";
                    addrLine[1] = "";

                    shipperAddress.AddressLine = addrLine;
                    shipperAddress.City = "SAMPLETOWN";
                    shipperAddress.PostalCode = "12345";
                    shipperAddress.StateProvinceCode = "";
                    shipperAddress.CountryCode = "DE";
                    // Repeats the assignment made above.
                    shipperAddress.AddressLine = addrLine;

                    shipper.Address = shipperAddress;
                    shipment.Shipper = shipper;

                    RateWebReference.ShipFromType shipFrom = new RateWebReference.ShipFromType();
                    RateWebReference.AddressType shipFromAddress = new RateWebReference.AddressType();

                    shipFromAddress.AddressLine = addrLine;
                    shipFromAddress.City = "SAMPLETOWN";
                    shipFromAddress.PostalCode = "12345";
                    shipFromAddress.StateProvinceCode = "";
                    shipFromAddress.CountryCode = "DE";

                    shipFrom.Address = shipFromAddress;
                    shipment.ShipFrom = shipFrom;

                    RateWebReference.ShipToType shipTo = new RateWebReference.ShipToType();
                    // The caller's ship-to object is attached directly, not copied, and the same
                    // object is reused on every attempt.
                    shipTo.Address = shipToAddress;
                    shipment.ShipTo = shipTo;

                    RateWebReference.CodeDescriptionType service = new RateWebReference.CodeDescriptionType();
                    service.Code = "11";
                    shipment.Service = service;

                    // Rebuilt from packages on each attempt; a null array or a package without a
                    // PackingType throws inside the try and lands in the general handler below.
                    shipment.Package = PackageToPackageType(packages);
                    request.Shipment = shipment;

                    #endregion

                    System.Net.ServicePointManager.CertificatePolicy =
                            new TrustAllCertificatePolicy();

                    // Only a normal return reaches the next line; any exception leaves success
                    // false.
                    rateResponse = rate.ProcessRate(request);

                    success = true;
                }
                catch (System.Web.Services.Protocols.SoapException sEx)
                {
                    // The message text is taken from the last child element of the fault detail.
                    errMessage = sEx.Detail.LastChild.InnerText;
                    errTitle = Properties.Resources.msgRatingProblem;
                    // Forcing retries to 0 stops the loop after any SOAP fault, whatever attempts
                    // remain.
                    retries = 0;
                }
                catch (System.Net.WebException wEx)
                {
                    // Lowercasing first makes the match ignore case, so "Transport" also counts as
                    // retryable; a retryable error sets no error text and leaves retries as
                    // already decremented.
                    if (!wEx.Message.ToLower().Contains("transport"))
                    {
                        errTitle = Properties.Resources.msgCommunicationProblem;
                        errMessage = wEx.Message;
                        retries = 0;
                    }
                }
                catch (Exception ex)
                {
                    // Applies the same transport test to every other exception, including errors
                    // thrown while building the request; only the title differs.
                    if (!ex.Message.ToLower().Contains("transport"))
                    {
                        errTitle = Properties.Resources.msgException;
                        errMessage = ex.Message;
                        retries = 0;
                    }
                }
            }
            return success;
        }
    }
}
