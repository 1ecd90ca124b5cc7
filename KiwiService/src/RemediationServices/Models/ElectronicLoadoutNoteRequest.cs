namespace Radfords.FreshCool.Services.ZespriServices.RemediationServices.Models
{
    /// <summary>
    /// The electronic loadout note sent to the remediation service, serialized as XML.
    /// Batches has a fixed length from creation: callers store a batch at a position inside it.
    /// </summary>
    public class ElectronicLoadoutNoteRequest
    {
        public string CarrierName { get; set; }
        public string ContainerId { get; set; }
        public string ContainerNumber { get; set; }
        public string ContainerSize { get; set; }
        public string ContainerType { get; set; }
        /// <summary>
        /// One of only two decimals, with LoadoutTemperature; both are always serialized, as 0 when
        /// never set, while a string property left null is left out of the XML.
        /// </summary>
        public decimal ContainerTareWeight { get; set; }
        public string DeliveryNumber { get; set; }
        public string DestinationPort { get; set; }
        public string ExportPort { get; set; }
        public string LoadoutNumber { get; set; }
        public string LoadoutProtocol { get; set; }
        public decimal LoadoutTemperature { get; set; }
        public string LoadPort { get; set; }
        public string PermanentSeal { get; set; }
        public string PlaceOfReceipt { get; set; }
        public string RevisionNumber { get; set; }
        public string ShipmentNumber { get; set; }
        public string SupplierCode { get; set; }
        public string SupplyYear { get; set; }
        public string TemperatureRecorderNumber { get; set; }
        public string TemperatureRecorderNumber2 { get; set; }
        public string TemperatureRecorderNumber3 { get; set; }
        public string TemporarySeal { get; set; }
        public string TotalContainerQuantity { get; set; }
        public string TotalLoadoutQuantity { get; set; }
        public string TruckId { get; set; }
        public string[] Batches { get; set; } = new string[20];
    }
}
