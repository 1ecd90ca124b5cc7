
''' <summary>
''' Declares the WCF service contract the client uses to talk to the remote service, with every
''' operation declared twice: as a blocking call and as a Task-returning call. Both halves of each
''' pair carry the same Action and ReplyAction, so WCF maps them onto one request/reply exchange.
''' Every operation returns a String, and the interface does nothing to interpret it. Most
''' operations take SenderCredentials as their first argument; GetHiTagStatus, GetPostData, Test and
''' Dummy do not. ConfigurationName links the contract to endpoint configuration entries that name
''' Proxy.IBT9Communicator, so renaming it means changing that configuration too.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="Proxy.IBT9Communicator")>  _
Public Interface IBT9Communicator
    
    ''' <summary>
    ''' The Action and ReplyAction URIs must match the service's own strings exactly; if one is
    ''' changed, the service no longer pairs the message with this operation. Here pallet comes
    ''' before hiTag, the reverse of RemoveMI, so callers that pass arguments by position must watch
    ''' the order.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/CreateAndStartShipment", ReplyAction:="http://tempuri.org/IBT9Communicator/CreateAndStartShipmentResponse")>  _
    Function CreateAndStartShipment(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal pallet As String, ByVal hiTag As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String
    
    ''' <summary>
    ''' This uses the same Action as CreateAndStartShipment, so WCF treats it as the asynchronous
    ''' form of that operation rather than a second operation. The Task completes with the reply
    ''' string. The parameters of both declarations must be kept in step.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/CreateAndStartShipment", ReplyAction:="http://tempuri.org/IBT9Communicator/CreateAndStartShipmentResponse")>  _
    Function CreateAndStartShipmentAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal pallet As String, ByVal hiTag As String, ByVal varietyCode As String, ByVal setDateTime As Date) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' hiTag comes before pallet here, unlike CreateAndStartShipment. Both are String, so swapping
    ''' them still compiles and puts each value in the other's message element.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/RemoveMI", ReplyAction:="http://tempuri.org/IBT9Communicator/RemoveMIResponse")>  _
    Function RemoveMI(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal hiTag As String, ByVal pallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/RemoveMI", ReplyAction:="http://tempuri.org/IBT9Communicator/RemoveMIResponse")>  _
    Function RemoveMIAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal hiTag As String, ByVal pallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' This carries both a source and a destination pallet along with the tag. All three are
    ''' String, so reversing srcPallet and destPallet compiles and moves the tag the opposite way.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/MoveHiTag", ReplyAction:="http://tempuri.org/IBT9Communicator/MoveHiTagResponse")>  _
    Function MoveHiTag(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal hiTag As String, ByVal srcPallet As String, ByVal destPallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/MoveHiTag", ReplyAction:="http://tempuri.org/IBT9Communicator/MoveHiTagResponse")>  _
    Function MoveHiTagAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal hiTag As String, ByVal srcPallet As String, ByVal destPallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' The shipment is identified only by shipmentID. No pallet, tag or date goes with the request.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/CloseShipment", ReplyAction:="http://tempuri.org/IBT9Communicator/CloseShipmentResponse")>  _
    Function CloseShipment(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/CloseShipment", ReplyAction:="http://tempuri.org/IBT9Communicator/CloseShipmentResponse")>  _
    Function CloseShipmentAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' The two Boolean flags control how much detail the reply string holds. GetShipmentByName
    ''' offers the same flags plus includeMonitoredItems and finds the shipment by pallet rather
    ''' than by ID.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetShipmentByID", ReplyAction:="http://tempuri.org/IBT9Communicator/GetShipmentByIDResponse")>  _
    Function GetShipmentByID(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetShipmentByID", ReplyAction:="http://tempuri.org/IBT9Communicator/GetShipmentByIDResponse")>  _
    Function GetShipmentByIDAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As System.Threading.Tasks.Task(Of String)
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetShipmentByName", ReplyAction:="http://tempuri.org/IBT9Communicator/GetShipmentByNameResponse")>  _
    Function GetShipmentByName(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal pallet As String, ByVal includeMonitoredItems As Boolean, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetShipmentByName", ReplyAction:="http://tempuri.org/IBT9Communicator/GetShipmentByNameResponse")>  _
    Function GetShipmentByNameAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal pallet As String, ByVal includeMonitoredItems As Boolean, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Unlike most operations, this takes no credentials. The parameter is named HiTag with a
    ''' capital letter; WCF uses parameter names as message element names, so renaming it changes
    ''' what is sent.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetHiTagStatus", ReplyAction:="http://tempuri.org/IBT9Communicator/GetHiTagStatusResponse")>  _
    Function GetHiTagStatus(ByVal HiTag As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetHiTagStatus", ReplyAction:="http://tempuri.org/IBT9Communicator/GetHiTagStatusResponse")>  _
    Function GetHiTagStatusAsync(ByVal HiTag As String) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' The location travels as one PalletLocationArguments object rather than as separate strings.
    ''' Its serialized fields become part of the request body alongside shipmentID and
    ''' monitoredItemID.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/SendPalletLocation", ReplyAction:="http://tempuri.org/IBT9Communicator/SendPalletLocationResponse")>  _
    Function SendPalletLocation(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String, ByVal monitoredItemID As String, ByVal palletLocation As RennoRix.Client.Proxy.PalletLocationArguments) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/SendPalletLocation", ReplyAction:="http://tempuri.org/IBT9Communicator/SendPalletLocationResponse")>  _
    Function SendPalletLocationAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String, ByVal monitoredItemID As String, ByVal palletLocation As RennoRix.Client.Proxy.PalletLocationArguments) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' ShipmentID is capitalised here, unlike shipmentID in the other operations, and that name is
    ''' the element name on the wire. isLoaded and isRetrospective are adjacent Booleans, so named
    ''' arguments help keep them from being swapped.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/SendStartSegment", ReplyAction:="http://tempuri.org/IBT9Communicator/SendStartSegmentResponse")>  _
    Function SendStartSegment(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal ShipmentID As String, ByVal pallet As String, ByVal setDateTime As Date, ByVal isLoaded As Boolean, ByVal isRetrospective As Boolean) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/SendStartSegment", ReplyAction:="http://tempuri.org/IBT9Communicator/SendStartSegmentResponse")>  _
    Function SendStartSegmentAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal ShipmentID As String, ByVal pallet As String, ByVal setDateTime As Date, ByVal isLoaded As Boolean, ByVal isRetrospective As Boolean) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' Despite its name, dicTag is a List of TagDataInterval, not a dictionary. The whole list is
    ''' sent in a single request, and one string comes back for all of it.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetHiTagData", ReplyAction:="http://tempuri.org/IBT9Communicator/GetHiTagDataResponse")>  _
    Function GetHiTagData(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal dicTag As System.Collections.Generic.List(Of RennoRix.Client.Proxy.TagDataInterval)) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetHiTagData", ReplyAction:="http://tempuri.org/IBT9Communicator/GetHiTagDataResponse")>  _
    Function GetHiTagDataAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal dicTag As System.Collections.Generic.List(Of RennoRix.Client.Proxy.TagDataInterval)) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' The dictionary's values are typed as Object, so the serializer must handle whatever runtime
    ''' type each value has. A value of a type the serializer has not been told about fails when the
    ''' request is serialized, not at compile time.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetPostData", ReplyAction:="http://tempuri.org/IBT9Communicator/GetPostDataResponse")>  _
    Function GetPostData(ByVal postParameter As System.Collections.Generic.Dictionary(Of String, Object)) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/GetPostData", ReplyAction:="http://tempuri.org/IBT9Communicator/GetPostDataResponse")>  _
    Function GetPostDataAsync(ByVal postParameter As System.Collections.Generic.Dictionary(Of String, Object)) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' This needs no credentials and no domain types: one string goes out and one string comes
    ''' back.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/Test", ReplyAction:="http://tempuri.org/IBT9Communicator/TestResponse")>  _
    Function Test(ByVal text As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/Test", ReplyAction:="http://tempuri.org/IBT9Communicator/TestResponse")>  _
    Function TestAsync(ByVal text As String) As System.Threading.Tasks.Task(Of String)
    
    ''' <summary>
    ''' This is the only operation whose parameter is an FSTagRequest, so it is what makes that type
    ''' part of the contract's message schema.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/Dummy", ReplyAction:="http://tempuri.org/IBT9Communicator/DummyResponse")>  _
    Function Dummy(ByVal x As RennoRix.Client.Proxy.FSTagRequest) As String
    
    ''' <summary>
    ''' This keeps the same Action pairing as Dummy, so both declarations resolve to the same
    ''' exchange with the service.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IBT9Communicator/Dummy", ReplyAction:="http://tempuri.org/IBT9Communicator/DummyResponse")>  _
    Function DummyAsync(ByVal x As RennoRix.Client.Proxy.FSTagRequest) As System.Threading.Tasks.Task(Of String)
    
End Interface
