''' <summary>
''' STAND-IN for the BT9 communicator service, which can't be had here. It hosts a WCF
''' ServiceHost with one basicHttpBinding endpoint and keeps shipments in memory for the life of
''' the process; every reply is plain text computed from what was sent and what it holds.
''' </summary>
<ServiceContract(Name:="IBT9Communicator")>
Public Interface IBT9CommunicatorService
    <OperationContract(Action:=Op & "CreateAndStartShipment", ReplyAction:=Op & "CreateAndStartShipmentResponse")>
    Function CreateAndStartShipment(ByVal credentials As SenderCredentials, ByVal pallet As String, ByVal hiTag As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String
    <OperationContract(Action:=Op & "RemoveMI", ReplyAction:=Op & "RemoveMIResponse")>
    Function RemoveMI(ByVal credentials As SenderCredentials, ByVal hiTag As String, ByVal pallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String
    <OperationContract(Action:=Op & "MoveHiTag", ReplyAction:=Op & "MoveHiTagResponse")>
    Function MoveHiTag(ByVal credentials As SenderCredentials, ByVal hiTag As String, ByVal srcPallet As String, ByVal destPallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String
    <OperationContract(Action:=Op & "CloseShipment", ReplyAction:=Op & "CloseShipmentResponse")>
    Function CloseShipment(ByVal credentials As SenderCredentials, ByVal shipmentID As String) As String
    <OperationContract(Action:=Op & "GetShipmentByID", ReplyAction:=Op & "GetShipmentByIDResponse")>
    Function GetShipmentByID(ByVal credentials As SenderCredentials, ByVal shipmentID As String, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As String
    <OperationContract(Action:=Op & "GetShipmentByName", ReplyAction:=Op & "GetShipmentByNameResponse")>
    Function GetShipmentByName(ByVal credentials As SenderCredentials, ByVal pallet As String, ByVal includeMonitoredItems As Boolean, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As String
    <OperationContract(Action:=Op & "GetHiTagStatus", ReplyAction:=Op & "GetHiTagStatusResponse")>
    Function GetHiTagStatus(ByVal HiTag As String) As String
    <OperationContract(Action:=Op & "SendPalletLocation", ReplyAction:=Op & "SendPalletLocationResponse")>
    Function SendPalletLocation(ByVal credentials As SenderCredentials, ByVal shipmentID As String, ByVal monitoredItemID As String, ByVal palletLocation As PalletLocationArguments) As String
    <OperationContract(Action:=Op & "SendStartSegment", ReplyAction:=Op & "SendStartSegmentResponse")>
    Function SendStartSegment(ByVal credentials As SenderCredentials, ByVal ShipmentID As String, ByVal pallet As String, ByVal setDateTime As Date, ByVal isLoaded As Boolean, ByVal isRetrospective As Boolean) As String
    <OperationContract(Action:=Op & "GetHiTagData", ReplyAction:=Op & "GetHiTagDataResponse")>
    Function GetHiTagData(ByVal credentials As SenderCredentials, ByVal dicTag As List(Of TagDataInterval)) As String
    <OperationContract(Action:=Op & "GetPostData", ReplyAction:=Op & "GetPostDataResponse")>
    Function GetPostData(ByVal postParameter As Dictionary(Of String, Object)) As String
    <OperationContract(Action:=Op & "Test", ReplyAction:=Op & "TestResponse")>
    Function Test(ByVal text As String) As String
    <OperationContract(Action:=Op & "Dummy", ReplyAction:=Op & "DummyResponse")>
    Function Dummy(ByVal x As FSTagRequest) As String
End Interface

Public Module Program
    Public Const Op As String = "http://tempuri.org/IBT9Communicator/"
    Public Const DefaultAddress As String = "http://127.0.0.1:8731/BT9Communicator"

    Public Function StartHost(ByVal address As String) As ServiceHost
        Dim host As New ServiceHost(New BT9CommunicatorStub())
        host.AddServiceEndpoint(GetType(IBT9CommunicatorService), New BasicHttpBinding(), address)
        host.Open()
        Return host
    End Function

    Sub Main(ByVal args As String())
        Dim address = If(args.Length > 0, args(0), DefaultAddress)
        StartHost(address)
        Console.WriteLine("BT9 communicator stand-in listening at " & address)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module

Public Class Shipment
    Public ID, Pallet As String
    Public Closed As Boolean
    Public Items As New List(Of String)
    Public Segments As New List(Of String)
    Public Readings As New List(Of KeyValuePair(Of String, PalletLocationArguments))
End Class

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single)>
Public Class BT9CommunicatorStub
    Implements IBT9CommunicatorService

    Private ReadOnly shipments As New List(Of Shipment)

    Private Shared Function Stamp(ByVal value As Date) As String
        Return value.ToString("s", CultureInfo.InvariantCulture)
    End Function

    Private Function ByPallet(ByVal pallet As String) As Shipment
        Return shipments.LastOrDefault(Function(s) s.Pallet = pallet)
    End Function

    Private Function ByID(ByVal shipmentID As String) As Shipment
        Return shipments.FirstOrDefault(Function(s) s.ID = shipmentID)
    End Function

    Private Function Holding(ByVal s As Shipment, ByVal hiTag As String) As String
        Return s.Items.FirstOrDefault(Function(i) i.StartsWith(hiTag & " "))
    End Function

    Private Function Describe(ByVal s As Shipment, ByVal items As Boolean, ByVal segments As Boolean, ByVal readings As Boolean) As String
        Dim text = "Shipment " & s.ID & " pallet " & s.Pallet & If(s.Closed, " closed", " open")
        If items Then text &= "; items: " & String.Join(", ", s.Items)
        If segments Then text &= "; segments: " & String.Join(", ", s.Segments)
        If readings Then text &= "; readings: " & String.Join(", ", s.Readings.Select(Function(r) Reading(r.Key, r.Value)))
        Return text
    End Function

    Private Shared Function Reading(ByVal item As String, ByVal location As PalletLocationArguments) As String
        Return String.Format(CultureInfo.InvariantCulture, "{0} room {1} row {2} position {3} level {4} at {5} cooledTE {6} inStoreTE {7}",
                             item, location.RoomCode, location.RowCode, location.Position, location.Level, Stamp(location.LocationDateTime), location.CooledTE, location.InStoreTE)
    End Function

    Public Function CreateAndStartShipment(ByVal credentials As SenderCredentials, ByVal pallet As String, ByVal hiTag As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String Implements IBT9CommunicatorService.CreateAndStartShipment
        Dim s As New Shipment With {.ID = "S" & (shipments.Count + 1), .Pallet = pallet}
        s.Items.Add(hiTag & " " & varietyCode & " from " & Stamp(setDateTime))
        shipments.Add(s)
        Return s.ID
    End Function

    Public Function RemoveMI(ByVal credentials As SenderCredentials, ByVal hiTag As String, ByVal pallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String Implements IBT9CommunicatorService.RemoveMI
        Dim s = ByPallet(pallet)
        If s Is Nothing Then Return "ERROR: unknown pallet " & pallet
        Dim item = Holding(s, hiTag)
        If item Is Nothing Then Return "ERROR: tag " & hiTag & " is not on pallet " & pallet
        s.Items.Remove(item)
        Return "Removed tag " & hiTag & " (" & varietyCode & ") from pallet " & pallet & " in " & s.ID & " at " & Stamp(setDateTime)
    End Function

    Public Function MoveHiTag(ByVal credentials As SenderCredentials, ByVal hiTag As String, ByVal srcPallet As String, ByVal destPallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String Implements IBT9CommunicatorService.MoveHiTag
        Dim src = ByPallet(srcPallet), dest = ByPallet(destPallet)
        If src Is Nothing Then Return "ERROR: unknown pallet " & srcPallet
        If dest Is Nothing Then Return "ERROR: unknown pallet " & destPallet
        Dim item = Holding(src, hiTag)
        If item Is Nothing Then Return "ERROR: tag " & hiTag & " is not on pallet " & srcPallet
        src.Items.Remove(item)
        dest.Items.Add(hiTag & " " & varietyCode & " from " & Stamp(setDateTime))
        Return "Moved tag " & hiTag & " from pallet " & srcPallet & " (" & src.ID & ") to pallet " & destPallet & " (" & dest.ID & ")"
    End Function

    Public Function CloseShipment(ByVal credentials As SenderCredentials, ByVal shipmentID As String) As String Implements IBT9CommunicatorService.CloseShipment
        Dim s = ByID(shipmentID)
        If s Is Nothing Then Return "ERROR: unknown shipment " & shipmentID
        s.Closed = True
        Return "Closed shipment " & s.ID & " of pallet " & s.Pallet
    End Function

    Public Function GetShipmentByID(ByVal credentials As SenderCredentials, ByVal shipmentID As String, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As String Implements IBT9CommunicatorService.GetShipmentByID
        Dim s = ByID(shipmentID)
        If s Is Nothing Then Return "ERROR: unknown shipment " & shipmentID
        Return Describe(s, True, includeSegments, includeReadings)
    End Function

    Public Function GetShipmentByName(ByVal credentials As SenderCredentials, ByVal pallet As String, ByVal includeMonitoredItems As Boolean, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As String Implements IBT9CommunicatorService.GetShipmentByName
        Dim s = ByPallet(pallet)
        If s Is Nothing Then Return "ERROR: unknown pallet " & pallet
        Return Describe(s, includeMonitoredItems, includeSegments, includeReadings)
    End Function

    Public Function GetHiTagStatus(ByVal HiTag As String) As String Implements IBT9CommunicatorService.GetHiTagStatus
        Dim s = shipments.LastOrDefault(Function(x) Holding(x, HiTag) IsNot Nothing)
        If s Is Nothing Then Return "Tag " & HiTag & " is unknown"
        Return "Tag " & HiTag & " is on pallet " & s.Pallet & " in shipment " & s.ID & If(s.Closed, " (closed)", "")
    End Function

    Public Function SendPalletLocation(ByVal credentials As SenderCredentials, ByVal shipmentID As String, ByVal monitoredItemID As String, ByVal palletLocation As PalletLocationArguments) As String Implements IBT9CommunicatorService.SendPalletLocation
        Dim s = ByID(shipmentID)
        If s Is Nothing Then Return "ERROR: unknown shipment " & shipmentID
        If Holding(s, monitoredItemID) Is Nothing Then Return "ERROR: unknown monitored item " & monitoredItemID & " in " & shipmentID
        s.Readings.Add(New KeyValuePair(Of String, PalletLocationArguments)(monitoredItemID, palletLocation))
        Return "Location stored for " & s.ID & ": " & Reading(monitoredItemID, palletLocation)
    End Function

    Public Function SendStartSegment(ByVal credentials As SenderCredentials, ByVal ShipmentID As String, ByVal pallet As String, ByVal setDateTime As Date, ByVal isLoaded As Boolean, ByVal isRetrospective As Boolean) As String Implements IBT9CommunicatorService.SendStartSegment
        Dim s = ByID(ShipmentID)
        If s Is Nothing Then Return "ERROR: unknown shipment " & ShipmentID
        If s.Pallet <> pallet Then Return "ERROR: pallet " & pallet & " is not in shipment " & ShipmentID
        s.Segments.Add(Stamp(setDateTime) & " loaded=" & isLoaded & " retrospective=" & isRetrospective)
        Return "Segment " & s.Segments.Count & " of " & s.ID & " (pallet " & pallet & "): " & s.Segments.Last()
    End Function

    Public Function GetHiTagData(ByVal credentials As SenderCredentials, ByVal dicTag As List(Of TagDataInterval)) As String Implements IBT9CommunicatorService.GetHiTagData
        Dim lines As New List(Of String)
        For Each interval In dicTag
            If Not shipments.Any(Function(s) Holding(s, interval.tagId) IsNot Nothing OrElse s.Readings.Any(Function(r) r.Key = interval.tagId)) Then
                lines.Add("ERROR: unknown tag " & interval.tagId)
                Continue For
            End If
            Dim from = Date.Parse(interval.startDate, CultureInfo.InvariantCulture), until = Date.Parse(interval.endDate, CultureInfo.InvariantCulture)
            Dim found = shipments.SelectMany(Function(s) s.Readings).Where(Function(r) r.Key = interval.tagId AndAlso r.Value.LocationDateTime >= from AndAlso r.Value.LocationDateTime <= until).ToList()
            lines.Add(interval.tagId & " " & interval.startDate & ".." & interval.endDate & ": " & found.Count & " readings" & String.Concat(found.Select(Function(r) "; " & Reading(r.Key, r.Value))))
        Next
        Return String.Join(vbLf, lines)
    End Function

    Public Function GetPostData(ByVal postParameter As Dictionary(Of String, Object)) As String Implements IBT9CommunicatorService.GetPostData
        Return String.Join(vbLf, postParameter.Select(Function(p) p.Key & "=" & Convert.ToString(p.Value, CultureInfo.InvariantCulture) & " (" & If(p.Value Is Nothing, "null", p.Value.GetType().FullName) & ")"))
    End Function

    Public Function Test(ByVal text As String) As String Implements IBT9CommunicatorService.Test
        Return text
    End Function

    Public Function Dummy(ByVal x As FSTagRequest) As String Implements IBT9CommunicatorService.Dummy
        Return "HiTagReadID=" & x.HiTagReadID & " Pallet=" & x.Pallet & " Shipment=" & x.Shipment
    End Function
End Class
