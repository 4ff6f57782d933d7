/*
 * Builds request objects for a shipping web service from plain strings and the program's Package
 * objects, and submits a shipment with retries. Callers first create the recipient and sender with
 * BuildShipToType and BuildShipFrom. They then pass these, together with the packages, a service
 * code and a description, to ProcessShipment. ProcessShipment converts the packages through
 * PackageToPackageType, asks for a label with format code ZPL, and reports the response or an
 * error title and message through out parameters instead of throwing. Watch the argument order:
 * the ship-to builder takes phone before country code, and the ship-from builder the reverse.
 */
using System;
using LorreTro.ShipWebReference;
using System.Web.Services.Protocols;
using System.Threading;
using LorreTro.Properties;
using System.Windows.Forms;
using System.Net;

namespace LorreTro
{
    class ShipAPI
    {
        public static ShipToType BuildShipToType(string name, string attn, string addr, string city, string postal, string prov, string phone, string ctryCode)
        {
            ShipToType shipTo = new ShipToType();
            ShipToAddressType shipAddr = new ShipToAddressType();
            ShipPhoneType shipPhone = new ShipPhoneType();

            shipPhone.Number = phone;
            shipTo.Phone = shipPhone;


            // Three address lines are sent, only the first carrying addr; the other two are empty
            // strings rather than null.
            string[] addrLine = new string[3]{"","",""};
            addrLine[0] = addr;
            shipAddr.AddressLine = addrLine;
            shipAddr.City = city;
            shipAddr.PostalCode = postal;
            shipAddr.StateProvinceCode = prov;
            shipAddr.CountryCode = ctryCode;

            shipTo.Address = shipAddr;
            shipTo.Name = name;
            shipTo.AttentionName = attn;
            return shipTo;
        }

        public static ShipFromType BuildShipFrom(string name, string attn, string addr, string city, string postal, string prov, string ctryCode, string phone)
        {
            ShipFromType shipFrom = new ShipFromType();
            ShipAddressType shipAddr = new ShipAddressType();
            // The sender gets a single address line, unlike the three sent for the recipient.
            string[] addrLine = new string[1] { addr };

            shipAddr.AddressLine = addrLine;
            shipAddr.City = city;
            shipAddr.PostalCode = postal;
            shipAddr.StateProvinceCode = prov;
            shipAddr.CountryCode = ctryCode;
            shipFrom.Address = shipAddr;

            shipFrom.AttentionName = attn;
            ShipPhoneType shipPhone = new ShipPhoneType();
            shipPhone.Number = phone;
            shipFrom.Phone = shipPhone;
            shipFrom.Name = name;
            return shipFrom;
        }

        // assumes KGS for now
        public static PackageType[] PackageToPackageType(Package[] packages)
        {
            // One output entry per input package in the same order; an empty array gives an empty
            // array.
            PackageType[] pkg = new PackageType[packages.Length];

            for (int i = 0; i < packages.Length; i++)
            {
                PackageType pkgType = new PackageType();
                PackageWeightType weightType = new PackageWeightType();
                // The weight travels as text from PackingType.Weight, paired with the fixed
                // kilogram unit set below.
                weightType.Weight = packages[i].PackingType.Weight.ToString();

                ShipUnitOfMeasurementType uomType = new ShipUnitOfMeasurementType();

                // use KGS
                uomType.Code = "KGS";
                uomType.Description = "kilograms";
                weightType.UnitOfMeasurement = uomType;
                pkgType.PackageWeight = weightType;
                PackagingType packageType = new PackagingType();
                // The packaging code is passed through unchanged from the package's PackingType.
                packageType.Code = packages[i].PackingType.Code;
                pkgType.Packaging = packageType;
                pkg[i] = pkgType;
            }

            return pkg;
        }

        public static bool ProcessShipment(ShipToType shipTo, ShipFromType shipFrom, Package[] packages, string serviceCode, string desc,
            out ShipmentResponse shipmentResponse, out string errTitle, out string errMessage)
        {
            shipmentResponse = null;
            errTitle = null;
            errMessage = null;
            bool bOk = false;
            // Up to three attempts: tries drops before each call, so attempts run with 2, 1 and 0
            // remaining and the loop ends after the third.
            int tries = 3;
           
            while ((tries > 0) && (bOk == false))
            {
                try
                {
                    tries--;
                    // Each attempt builds a fresh service proxy and request, with credentials
                    // attached through the security header value.
                    ShipService s = new ShipService();
                    ShipmentRequest r = new ShipmentRequest();
                    UPSSecurity upsSecurity = new UPSSecurity();
                    UPSSecurityServiceAccessToken upsSecurityServiceAccessToken = new UPSSecurityServiceAccessToken();
                    upsSecurityServiceAccessToken.AccessLicenseNumber = "YOUR_ACCESS_LICENSE_NUMBER";
                    upsSecurity.ServiceAccessToken = upsSecurityServiceAccessToken;
                    UPSSecurityUsernameToken upsSecurityUsernameToken = new UPSSecurityUsernameToken();
                    upsSecurityUsernameToken.Username = "YOUR_USERNAME";
                    upsSecurityUsernameToken.Password = "YOUR_PASSWORD";
                    upsSecurity.UsernameToken = upsSecurityUsernameToken;
                    s.UPSSecurityValue = upsSecurity;


                    RequestType request = new RequestType();
                    String[] requestOption = new string[1];
                    requestOption[0] = "nonvalidate";
                    request.RequestOption = requestOption;
                    r.Request = request;

                    // assign shipper
                    ShipmentType shipment = new ShipmentType();
                    shipment.Description = desc;
                    ShipperType shipper = new ShipperType();
                    shipper.ShipperNumber = "YOUR_SHIPPER_NUMBER";
                    PaymentInfoType paymentInfo = new PaymentInfoType();
                    ShipmentChargeType shipmentCharge = new ShipmentChargeType();
                    BillShipperType billShipper = new BillShipperType();
                    billShipper.AccountNumber = "YOUR_SHIPPER_NUMBER";
                    shipmentCharge.BillShipper = billShipper;
                    shipmentCharge.Type = "01";
                    ShipmentChargeType[] shipmentChargeArray = new ShipmentChargeType[1];
                    shipmentChargeArray[0] = shipmentCharge;
                    paymentInfo.ShipmentCharge = shipmentChargeArray;
                    shipment.PaymentInformation = paymentInfo;


                    // The shipper block reuses the sender's address, name, attention name and
                    // phone, and the same shipFrom object is also sent as ShipFrom.
                    shipper.Address = shipFrom.Address;
                    shipper.Name = shipFrom.Name;
                    shipper.AttentionName = shipFrom.AttentionName;
                    shipper.Phone = shipFrom.Phone;
                    shipment.Shipper = shipper;

                    shipment.ShipFrom = shipFrom;
                    shipment.ShipTo = shipTo;
                    ServiceType service = new ServiceType();

                    service.Code = serviceCode;
                    shipment.Service = service;
                    shipment.Package = PackageToPackageType(packages);

                    LabelSpecificationType labelSpec = new LabelSpecificationType();
                    LabelStockSizeType stockSize = new LabelStockSizeType();
                    // Label stock is requested as height 6 and width 4, both passed as strings.
                    stockSize.Height = "6";
                    stockSize.Width = "4";
                    labelSpec.LabelStockSize = stockSize;

                    LabelImageFormatType labelImageFmt = new LabelImageFormatType();
                    labelImageFmt.Code = "ZPL";
                    labelSpec.LabelImageFormat = labelImageFmt;

                    r.LabelSpecification = labelSpec;

                    r.Shipment = shipment;

                    // The response is assigned before its results are read, so a failure reading
                    // PackageResults still leaves it set in the out parameter.
                    shipmentResponse = s.ProcessShipment(r);

                    // Process Results
                    PackageResultsType[] packResults = shipmentResponse.ShipmentResults.PackageResults;


                    // Reached only after the service call and the result access succeed, which
                    // ends the loop.
                    bOk = true;
                }
                catch (SoapException ex)
                {
                    // The service's error text is taken from the last child of the fault detail
                    // when present, otherwise from the exception message.
                    if (ex.Detail != null && ex.Detail.LastChild != null)
                        errMessage = ex.Detail.LastChild.InnerText;
                    else
                        errMessage = ex.Message;
                    errTitle = Resources.msgRatingProblem;
                    // A service fault is not retried: zeroing tries ends the loop with bOk still
                    // false.
                    tries = 0;

                 
                }
                catch (WebException ex)
                {
                    // Only failures whose message contains "transport", in any letter case, are
                    // retried after a 200 ms wait; any other web error stops at once.
                    if (!ex.Message.ToLower().Contains("transport"))
                    {
                        errTitle = Resources.msgCommunicationProblem;
                        errMessage = ex.Message;
                        tries = 0;
                    }
                    else
                    {
                        // If all three attempts fail this way, the method returns false with
                        // errTitle and errMessage still null, so callers cannot rely on them being
                        // set.
                        Thread.Sleep(200);
                    }
                }
                catch (Exception ex)
                {
                    // The same transport rule as above applies to any other exception, with a
                    // generic error title.
                    if (!ex.Message.ToLower().Contains("transport"))
                    {
                        errTitle = Resources.msgException;
                        errMessage = ex.Message;
                        tries = 0;
                    }
                    else
                    {
                        Thread.Sleep(200);
                    }
                }


            }
            return bOk;

        }
    }
}
