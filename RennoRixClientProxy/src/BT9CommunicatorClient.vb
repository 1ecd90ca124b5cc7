''' <summary>
''' Client-side WCF proxy for the IBT9Communicator service contract. Each operation is passed
''' unchanged to the channel that ClientBase builds from the chosen endpoint, and the string the
''' service returns goes straight back to the caller. The constructors only decide where that
''' endpoint comes from: a named entry in the application configuration, optionally with its address
''' replaced, or an explicit binding and address. Every contract operation appears twice, once
''' blocking and once returning a Task, and both forms use the same channel instance. The channel
''' opens on first use, and once this client is closed or faulted a new instance is needed. No
''' method adds validation, retries or caching, so argument errors and failures come from the
''' service or the WCF stack.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
Public Class BT9CommunicatorClient
    Inherits System.ServiceModel.ClientBase(Of RennoRix.Client.Proxy.IBT9Communicator)
    Implements RennoRix.Client.Proxy.IBT9Communicator

    ''' <summary>
    ''' With no name given, ClientBase looks for the configured client endpoint for this contract;
    ''' this works only when the configuration holds exactly one such endpoint, otherwise
    ''' construction throws.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Picks the client endpoint whose name equals endpointConfigurationName, taking binding,
    ''' address and behaviors from that entry.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub

    ''' <summary>
    ''' Takes the binding and behaviors from the named entry but replaces its address with
    ''' remoteAddress, which must parse as an absolute URI.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Same as the string overload, but an EndpointAddress can also carry identity and headers
    ''' along with the URI.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Ignores the configuration entirely, so anything normally set there, such as credentials or
    ''' behaviors, must be applied through ClientCredentials or Endpoint before the first call.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' Accessing Channel creates the channel lazily and opens it on first use. Arguments go in the
    ''' order pallet, hiTag, varietyCode, setDateTime, which is not the order RemoveMI uses, so each
    ''' call must match its own signature by position.
    ''' </summary>
    Public Function CreateAndStartShipment(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal pallet As String, ByVal hiTag As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String Implements IBT9Communicator.CreateAndStartShipment
        Return MyBase.Channel.CreateAndStartShipment(credentials, pallet, hiTag, varietyCode, setDateTime)
    End Function

    ''' <summary>
    ''' The Task completes when the reply arrives; transport errors and service faults show up when
    ''' the task is awaited, not when this method returns.
    ''' </summary>
    Public Function CreateAndStartShipmentAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal pallet As String, ByVal hiTag As String, ByVal varietyCode As String, ByVal setDateTime As Date) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.CreateAndStartShipmentAsync
        Return MyBase.Channel.CreateAndStartShipmentAsync(credentials, pallet, hiTag, varietyCode, setDateTime)
    End Function

    ''' <summary>
    ''' hiTag comes before pallet here, the reverse of CreateAndStartShipment. Both are String, so
    ''' swapping them still compiles and the values are sent in the swapped order.
    ''' </summary>
    Public Function RemoveMI(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal hiTag As String, ByVal pallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String Implements IBT9Communicator.RemoveMI
        Return MyBase.Channel.RemoveMI(credentials, hiTag, pallet, varietyCode, setDateTime)
    End Function

    Public Function RemoveMIAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal hiTag As String, ByVal pallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.RemoveMIAsync
        Return MyBase.Channel.RemoveMIAsync(credentials, hiTag, pallet, varietyCode, setDateTime)
    End Function

    ''' <summary>
    ''' Sends both a source and a destination pallet; the proxy does not compare them, so equal
    ''' values reach the service as given.
    ''' </summary>
    Public Function MoveHiTag(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal hiTag As String, ByVal srcPallet As String, ByVal destPallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As String Implements IBT9Communicator.MoveHiTag
        Return MyBase.Channel.MoveHiTag(credentials, hiTag, srcPallet, destPallet, varietyCode, setDateTime)
    End Function

    Public Function MoveHiTagAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal hiTag As String, ByVal srcPallet As String, ByVal destPallet As String, ByVal varietyCode As String, ByVal setDateTime As Date) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.MoveHiTagAsync
        Return MyBase.Channel.MoveHiTagAsync(credentials, hiTag, srcPallet, destPallet, varietyCode, setDateTime)
    End Function

    ''' <summary>
    ''' Names the shipment only by shipmentID, the same key that GetShipmentByID, SendPalletLocation
    ''' and SendStartSegment take.
    ''' </summary>
    Public Function CloseShipment(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String) As String Implements IBT9Communicator.CloseShipment
        Return MyBase.Channel.CloseShipment(credentials, shipmentID)
    End Function

    Public Function CloseShipmentAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.CloseShipmentAsync
        Return MyBase.Channel.CloseShipmentAsync(credentials, shipmentID)
    End Function

    ''' <summary>
    ''' The two Boolean flags are sent as given and decide what the service puts into the returned
    ''' string.
    ''' </summary>
    Public Function GetShipmentByID(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As String Implements IBT9Communicator.GetShipmentByID
        Return MyBase.Channel.GetShipmentByID(credentials, shipmentID, includeSegments, includeReadings)
    End Function

    Public Function GetShipmentByIDAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.GetShipmentByIDAsync
        Return MyBase.Channel.GetShipmentByIDAsync(credentials, shipmentID, includeSegments, includeReadings)
    End Function

    ''' <summary>
    ''' Looks up by pallet instead of shipment id and adds a third flag, includeMonitoredItems, that
    ''' GetShipmentByID does not have.
    ''' </summary>
    Public Function GetShipmentByName(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal pallet As String, ByVal includeMonitoredItems As Boolean, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As String Implements IBT9Communicator.GetShipmentByName
        Return MyBase.Channel.GetShipmentByName(credentials, pallet, includeMonitoredItems, includeSegments, includeReadings)
    End Function

    Public Function GetShipmentByNameAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal pallet As String, ByVal includeMonitoredItems As Boolean, ByVal includeSegments As Boolean, ByVal includeReadings As Boolean) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.GetShipmentByNameAsync
        Return MyBase.Channel.GetShipmentByNameAsync(credentials, pallet, includeMonitoredItems, includeSegments, includeReadings)
    End Function

    ''' <summary>
    ''' Like GetPostData, Test and Dummy, this takes no SenderCredentials, so the tag string is the
    ''' only thing sent.
    ''' </summary>
    Public Function GetHiTagStatus(ByVal HiTag As String) As String Implements IBT9Communicator.GetHiTagStatus
        Return MyBase.Channel.GetHiTagStatus(HiTag)
    End Function

    Public Function GetHiTagStatusAsync(ByVal HiTag As String) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.GetHiTagStatusAsync
        Return MyBase.Channel.GetHiTagStatusAsync(HiTag)
    End Function

    ''' <summary>
    ''' palletLocation is serialized whole. Fields never set go with their defaults: zero, Nothing,
    ''' False, or DateTime.MinValue for the two dates.
    ''' </summary>
    Public Function SendPalletLocation(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String, ByVal monitoredItemID As String, ByVal palletLocation As RennoRix.Client.Proxy.PalletLocationArguments) As String Implements IBT9Communicator.SendPalletLocation
        Return MyBase.Channel.SendPalletLocation(credentials, shipmentID, monitoredItemID, palletLocation)
    End Function

    Public Function SendPalletLocationAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal shipmentID As String, ByVal monitoredItemID As String, ByVal palletLocation As RennoRix.Client.Proxy.PalletLocationArguments) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.SendPalletLocationAsync
        Return MyBase.Channel.SendPalletLocationAsync(credentials, shipmentID, monitoredItemID, palletLocation)
    End Function

    ''' <summary>
    ''' setDateTime is written by the data contract serializer according to its Kind (local with an
    ''' offset, UTC with Z, unspecified without either), so the same clock time can reach the
    ''' service differently.
    ''' </summary>
    Public Function SendStartSegment(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal ShipmentID As String, ByVal pallet As String, ByVal setDateTime As Date, ByVal isLoaded As Boolean, ByVal isRetrospective As Boolean) As String Implements IBT9Communicator.SendStartSegment
        Return MyBase.Channel.SendStartSegment(credentials, ShipmentID, pallet, setDateTime, isLoaded, isRetrospective)
    End Function

    Public Function SendStartSegmentAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal ShipmentID As String, ByVal pallet As String, ByVal setDateTime As Date, ByVal isLoaded As Boolean, ByVal isRetrospective As Boolean) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.SendStartSegmentAsync
        Return MyBase.Channel.SendStartSegmentAsync(credentials, ShipmentID, pallet, setDateTime, isLoaded, isRetrospective)
    End Function

    ''' <summary>
    ''' Each TagDataInterval in dicTag names one tag and a start and end string; an empty list is
    ''' forwarded as is.
    ''' </summary>
    Public Function GetHiTagData(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal dicTag As System.Collections.Generic.List(Of RennoRix.Client.Proxy.TagDataInterval)) As String Implements IBT9Communicator.GetHiTagData
        Return MyBase.Channel.GetHiTagData(credentials, dicTag)
    End Function

    Public Function GetHiTagDataAsync(ByVal credentials As RennoRix.Client.Proxy.SenderCredentials, ByVal dicTag As System.Collections.Generic.List(Of RennoRix.Client.Proxy.TagDataInterval)) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.GetHiTagDataAsync
        Return MyBase.Channel.GetHiTagDataAsync(credentials, dicTag)
    End Function

    ''' <summary>
    ''' The values are typed Object, so each value's runtime type must be one the serializer can
    ''' resolve, or the call fails while the message is being built.
    ''' </summary>
    Public Function GetPostData(ByVal postParameter As System.Collections.Generic.Dictionary(Of String, Object)) As String Implements IBT9Communicator.GetPostData
        Return MyBase.Channel.GetPostData(postParameter)
    End Function

    Public Function GetPostDataAsync(ByVal postParameter As System.Collections.Generic.Dictionary(Of String, Object)) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.GetPostDataAsync
        Return MyBase.Channel.GetPostDataAsync(postParameter)
    End Function

    ''' <summary>
    ''' Sends a single string with no credentials and returns the reply string.
    ''' </summary>
    Public Function Test(ByVal text As String) As String Implements IBT9Communicator.Test
        Return MyBase.Channel.Test(text)
    End Function

    Public Function TestAsync(ByVal text As String) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.TestAsync
        Return MyBase.Channel.TestAsync(text)
    End Function

    ''' <summary>
    ''' FSTagRequest is used only here and in DummyAsync.
    ''' </summary>
    Public Function Dummy(ByVal x As RennoRix.Client.Proxy.FSTagRequest) As String Implements IBT9Communicator.Dummy
        Return MyBase.Channel.Dummy(x)
    End Function

    Public Function DummyAsync(ByVal x As RennoRix.Client.Proxy.FSTagRequest) As System.Threading.Tasks.Task(Of String) Implements IBT9Communicator.DummyAsync
        Return MyBase.Channel.DummyAsync(x)
    End Function

End Class
