/*
 * Exposes a COM class that lets a COM client build two loadout note requests one field at a time
 * and then send one of them to a remediation service to be committed or validated. The two request
 * objects live on the instance between calls. A client fills them through SetCommitAttribute,
 * SetValidateAttribute and AddBatch, then calls CommitLoadout or ValidateLoadout. Each send
 * reports its outcome as a pipe-delimited string, not as an exception, and stores the payload the
 * service serialized in LastXmlSent. The setters do not catch conversion errors, so those reach
 * the COM caller as exceptions.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Radfords.FreshCool.Services.ZespriServices.RemediationServices;
using Radfords.FreshCool.Services.ZespriServices.RemediationServices.Models;

namespace KiwiService
{
    /// <summary>
    /// The ProgId is the name COM clients use to create this class. AutoDual generates a dual
    /// interface from the public members, so the public fields below are reachable as COM
    /// properties too.
    /// </summary>
    [ProgId("KiwiService.KiwiService")]            
	[ClassInterface(ClassInterfaceType.AutoDual)]
    [ComVisible(true)]
    public class KiwiService
    {
        /// <summary>
        /// Holds the request that CommitLoadout sends. It persists for the life of the instance,
        /// and no method here resets it, so values set for one loadout carry into the next send
        /// unless they are overwritten.
        /// </summary>
        public ElectronicLoadoutNoteRequest CommitLORequest = new ElectronicLoadoutNoteRequest();
        /// <summary>
        /// Holds the request that ValidateLoadout sends. It is kept apart from CommitLORequest, so
        /// a field set through one setter is not seen by the other request.
        /// </summary>
        public ElectronicLoadoutNoteRequest ValidateLORequest = new ElectronicLoadoutNoteRequest();

     
        /// <summary>
        /// Holds the serialized payload reported by the most recent send. It is cleared at the
        /// start of each send, so if the service constructor or call throws, it stays empty rather
        /// than showing an earlier payload.
        /// </summary>
        [ComVisible(true)]
        public String LastXmlSent = "";

        /// <summary>
        /// Creates a new service for each call from the endpoint and certificate arguments, then
        /// sends CommitLORequest as it currently stands. On success it returns "TRUE|" followed by
        /// the loadout number. Otherwise it returns "ERROR|" followed by each error message, each
        /// one ending in a newline.
        /// </summary>
        [ComVisible(true)]
        public String CommitLoadout(String endpointAddress, String clientCertificateFilePath, String clientCertificatePassword, Boolean productionUsage)
        {
           
            try
            {
                
                LastXmlSent = "";

                RemediationService RemediationService = new RemediationService(endpointAddress, clientCertificateFilePath, clientCertificatePassword);

                // The productionUsage flag is passed through unchanged; this class does not read
                // it.
                ElnServiceResult lResult = RemediationService.CommitElectronicLoadoutNote(CommitLORequest, productionUsage);
                // A null payload is stored as an empty string, so COM callers never receive a null
                // here.
                LastXmlSent = lResult.SerializedObjectThatWasSentToZespri ?? "";

                // Success depends only on the error count. Two errors "A" and "B" give "ERROR|A" +
                // newline + "B" + newline.
                if (lResult.Errors.Count > 0)
                {                    
                    return "ERROR|" + SerializeList(lResult.Errors);
                }
                else
                {
                    // The number returned is read from the local request, not from the service
                    // result, so it is whatever the client last set through SetCommitAttribute.
                    return "TRUE|" + CommitLORequest.LoadoutNumber;
                }                
            }
            catch (Exception ex)
            {
                // Wraps the exception message in a one-item list, so the caller can parse this
                // failure the same way as errors returned by the service.
                List<String> lError = new List<string>();
                lError.Add(ex.Message);
                return "ERROR|" + SerializeList(lError);
            }
        }

        /// <summary>
        /// Works like CommitLoadout but sends ValidateLORequest through the validate call. It
        /// differs only in the exception path, which adds the full exception text.
        /// </summary>
        [ComVisible(true)]
        public String ValidateLoadout(String endpointAddress, String clientCertificateFilePath, String clientCertificatePassword, Boolean productionUsage)
        {
            try
            {

                LastXmlSent = "";

                RemediationService RemediationService = new RemediationService(endpointAddress, clientCertificateFilePath, clientCertificatePassword);

                ElnServiceResult lResult = RemediationService.ValidateElectronicLoadoutNote(ValidateLORequest, productionUsage);

                LastXmlSent = lResult.SerializedObjectThatWasSentToZespri ?? "";

                if (lResult.Errors.Count > 0)
                {
                    return "ERROR|" + SerializeList(lResult.Errors);
                }
                else
                {
                    // As in the commit path, the loadout number comes from the request, here
                    // ValidateLORequest.
                    return "TRUE|" + ValidateLORequest.LoadoutNumber;
                }

            }
            catch (Exception ex)
            {
                List<String> lError = new List<string>();
                lError.Add(ex.Message);

                // Appends ex.ToString() after a newline, so the text after "ERROR|" holds the
                // message line followed by the exception type, message and stack trace.
                return "ERROR|" + SerializeList(lError) + System.Environment.NewLine + ex.ToString();
            }
        }

        /// <summary>
        /// Joins the entries by repeated string concatenation, ending every entry in a newline, the
        /// last one included. An empty list gives an empty string.
        /// </summary>
        private string SerializeList(List<String> lList)
        {
            String myList = "";                
                foreach (String Er in lList)
                {
                    myList = myList + Er + System.Environment.NewLine;
                }
        
            return myList;
        }
       
        /// <summary>
        /// Stores the same batch string at index pos in both requests, so either send includes it.
        /// It returns an empty string on success or the exception message on failure. If the first
        /// write succeeds and the second throws, only the commit request holds the batch.
        /// </summary>
        [ComVisible(true)]
        public String AddBatch(int pos, String batch)
        {
            String lError = "";
            try
            {
                CommitLORequest.Batches[pos] = batch;
                ValidateLORequest.Batches[pos] = batch;
            }
            catch(Exception ex)
            {
                lError = ex.Message;
            }
            return lError;

        }

        /// <summary>
        /// Sets one field of CommitLORequest chosen by name. The name is trimmed and upper-cased
        /// before matching, so " loadoutNumber " matches "LOADOUTNUMBER". It returns an empty
        /// string on success. An unknown name returns "Invalid property " plus the name as given
        /// and leaves the request unchanged. A null name throws from Trim before any match.
        /// </summary>
        [ComVisible(true)]
        public String SetCommitAttribute(String attribName, String attribValue)
        {
            String lError = "";
            // ToUpper uses the current culture, so matching can depend on the host's culture
            // settings.
            switch (attribName.Trim().ToUpper())
            {
                case "CARRIERNAME":
                    CommitLORequest.CarrierName = attribValue;
                    break;
                case "CONTAINERID":
                    CommitLORequest.ContainerId = attribValue;
                    break;
                case "CONTAINERNUMBER":
                    CommitLORequest.ContainerNumber = attribValue;
                    break;
                case "CONTAINERSIZE":
                    CommitLORequest.ContainerSize = attribValue;
                    break;
                case "CONTAINERTYPE":
                    CommitLORequest.ContainerType = attribValue;
                    break;
                case "DELIVERYNUMBER":
                    CommitLORequest.DeliveryNumber = attribValue;
                    break;
                case "DESTINATIONPORT":
                    CommitLORequest.DestinationPort = attribValue;
                    break;
                case "EXPORTPORT":
                    CommitLORequest.ExportPort = attribValue;
                    break;
                case "LOADOUTNUMBER":
                    CommitLORequest.LoadoutNumber = attribValue;
                    break;
                case "LOADOUTPROTOCOL":
                    CommitLORequest.LoadoutProtocol = attribValue;
                    break;
                case "LOADOUTTEMPERATURE":
                    // Convert.ToDecimal parses with the current culture. A null value gives 0, and
                    // text that cannot be parsed throws a FormatException, which is not caught
                    // here and reaches the caller.
                    CommitLORequest.LoadoutTemperature = Convert.ToDecimal(attribValue);
                    break;
                case "LOADPORT":
                    CommitLORequest.LoadPort = attribValue;
                    break;
                case "PERMANENTSEAL":
                    CommitLORequest.PermanentSeal = attribValue;
                    break;
                case "PLACEOFRECEIPT":
                    CommitLORequest.PlaceOfReceipt = attribValue;
                    break;
                case "REVISIONNUMBER":
                    CommitLORequest.RevisionNumber = attribValue;
                    break;
                case "SHIPMENTNUMBER":
                    CommitLORequest.ShipmentNumber = attribValue;
                    break;
                case "SUPPLIERCODE":
                    CommitLORequest.SupplierCode = attribValue;
                    break;
                case "SUPPLYYEAR":
                    CommitLORequest.SupplyYear = attribValue;
                    break;
                case "TEMPERATURERECORDERNUMBER":
                    CommitLORequest.TemperatureRecorderNumber = attribValue;
                    break;
                case "TEMPERATURERECORDERNUMBER2":
                    CommitLORequest.TemperatureRecorderNumber2 = attribValue;
                    break;
                case "TEMPERATURERECORDERNUMBER3":
                    CommitLORequest.TemperatureRecorderNumber3 = attribValue;
                    break;
                case "TEMPORARYSEAL":
                    CommitLORequest.TemporarySeal = attribValue;
                    break;
                case "TOTALCONTAINERQUANTITY":
                    CommitLORequest.TotalContainerQuantity = attribValue;
                    break;
                case "TOTALLOADOUTQUANTITY":
                    CommitLORequest.TotalLoadoutQuantity = attribValue;
                    break;
                case "TRUCKID":
                    CommitLORequest.TruckId = attribValue;
                    break;
                case "CONTAINERTAREWEIGHT":
                    // The tare weight is converted the same way as the loadout temperature, with
                    // the same null and parse-failure behaviour.
                    CommitLORequest.ContainerTareWeight = Convert.ToDecimal(attribValue);
                    break;
                
                // Reached for any name not listed above, including names that differ only by extra
                // inner spaces, since only the ends are trimmed.
                default:
                    lError = "Invalid property " + attribName;
                    break;
            }
            return lError;
        }

        /// <summary>
        /// Sets one field of ValidateLORequest and has the same name matching, return values and
        /// exceptions as SetCommitAttribute. The two switches list the same names, so a field added
        /// to one setter can be set in the other only if it is added there as well.
        /// </summary>
        [ComVisible(true)]
        public String SetValidateAttribute(String attribName, String attribValue)
        {
            String lError = "";
            switch (attribName.Trim().ToUpper())
            {
                case "CARRIERNAME":
                    ValidateLORequest.CarrierName = attribValue;
                    break;
                case "CONTAINERID":
                    ValidateLORequest.ContainerId = attribValue;
                    break;
                case "CONTAINERNUMBER":
                    ValidateLORequest.ContainerNumber = attribValue;
                    break;
                case "CONTAINERSIZE":
                    ValidateLORequest.ContainerSize = attribValue;
                    break;
                case "CONTAINERTYPE":
                    ValidateLORequest.ContainerType = attribValue;
                    break;
                case "DELIVERYNUMBER":
                    ValidateLORequest.DeliveryNumber = attribValue;
                    break;
                case "DESTINATIONPORT":
                    ValidateLORequest.DestinationPort = attribValue;
                    break;
                case "EXPORTPORT":
                    ValidateLORequest.ExportPort = attribValue;
                    break;
                case "LOADOUTNUMBER":
                    ValidateLORequest.LoadoutNumber = attribValue;
                    break;
                case "LOADOUTPROTOCOL":
                    ValidateLORequest.LoadoutProtocol = attribValue;
                    break;
                case "LOADOUTTEMPERATURE":
                    // Parses with the current culture like the commit setter. A null value gives
                    // 0, and unparseable text throws out of the method.
                    ValidateLORequest.LoadoutTemperature = Convert.ToDecimal(attribValue);
                    break;
                case "LOADPORT":
                    ValidateLORequest.LoadPort = attribValue;
                    break;
                case "PERMANENTSEAL":
                    ValidateLORequest.PermanentSeal = attribValue;
                    break;
                case "PLACEOFRECEIPT":
                    ValidateLORequest.PlaceOfReceipt = attribValue;
                    break;
                case "REVISIONNUMBER":
                    ValidateLORequest.RevisionNumber = attribValue;
                    break;
                case "SHIPMENTNUMBER":
                    ValidateLORequest.ShipmentNumber = attribValue;
                    break;
                case "SUPPLIERCODE":
                    ValidateLORequest.SupplierCode = attribValue;
                    break;
                case "SUPPLYYEAR":
                    ValidateLORequest.SupplyYear = attribValue;
                    break;
                case "TEMPERATURERECORDERNUMBER":
                    ValidateLORequest.TemperatureRecorderNumber = attribValue;
                    break;
                case "TEMPERATURERECORDERNUMBER2":
                    ValidateLORequest.TemperatureRecorderNumber2 = attribValue;
                    break;
                case "TEMPERATURERECORDERNUMBER3":
                    ValidateLORequest.TemperatureRecorderNumber3 = attribValue;
                    break;
                case "TEMPORARYSEAL":
                    ValidateLORequest.TemporarySeal = attribValue;
                    break;
                case "TOTALCONTAINERQUANTITY":
                    ValidateLORequest.TotalContainerQuantity = attribValue;
                    break;
                case "TOTALLOADOUTQUANTITY":
                    ValidateLORequest.TotalLoadoutQuantity = attribValue;
                    break;
                case "TRUCKID":
                    ValidateLORequest.TruckId = attribValue;
                    break;
                case "CONTAINERTAREWEIGHT":
                    ValidateLORequest.ContainerTareWeight = Convert.ToDecimal(attribValue);
                    break;
                // Returns an error string and leaves ValidateLORequest unchanged when the name
                // matches no case.
                default:
                    lError = "Invalid property " + attribName;
                    break;
            }
            return lError;
        }


       
    }
}
