''' <summary>
''' Data contracts exchanged with IBT9Communicator: PalletLocationArguments is the payload of
''' SendPalletLocation, TagDataInterval is the element type of the list sent to GetHiTagData, and
''' FSTagRequest is the argument of Dummy. All three classes follow one pattern: a private backing
''' field for each value, a DataMember property that wraps it, an ExtensionData slot, and a
''' PropertyChanged event. Setters store a new value and raise PropertyChanged only when their
''' comparison finds it different, so listeners do not hear repeated assignments. Each property's
''' wire name is the property name, while each class's contract name and namespace are fixed in its
''' DataContract attribute, so renaming a property changes the message but renaming a class does
''' not.
''' </summary>
<System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="PalletLocationArguments", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoRix")> _
Public Class PalletLocationArguments
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Holds members the serializer read but this class does not define, so they are written back
    ''' out when the object is sent again. NonSerialized keeps this slot out of the field-based
    ''' serialization that the Serializable attribute enables.
    ''' </summary>
    <System.NonSerializedAttribute()> _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' OptionalField lets field-based deserialization accept older data that lacks this field,
    ''' leaving the default 0.0; every field below carries the same attribute.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private CooledTEField As Double

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private CoolstoreCodeField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private FLCooledField As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private FromRoomCodeField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private HiTagField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private InStoreTEField As Double

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private LevelField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private LoadOutPriorityCodeField As String

    ''' <summary>
    ''' Unset Date fields hold DateTime.MinValue, and that value is still sent, because no
    ''' DataMember here turns off emitting defaults.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private LocationDateTimeField As Date

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private LocationSaveDateTimeField As Date

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private MarketHoldsField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private MaterialCodeField As String

    ''' <summary>
    ''' OK_UntilISO and PackISO are plain strings, so whatever text is assigned is sent without
    ''' being parsed; no format is checked in this class.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private OK_UntilISOField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private PackISOField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private PalletField As String

    ''' <summary>
    ''' An unset Position is 0, which the message cannot tell apart from an explicit 0.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private PositionField As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ProductIDField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ProtocolCodeField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private RoomCodeField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private RoomTypeCodeField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private RowCodeField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private UserNameField As String

    ''' <summary>
    ''' The fields run in ordinal order, with uppercase names before isLoaded and isNewSegment. This
    ''' matches the alphabetical member order the data contract serializer uses when no Order is
    ''' given.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private isLoadedField As Boolean

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private isNewSegmentField As Boolean

    ''' <summary>
    ''' Browsable(False) hides this from property grids. The accessors pass the object straight
    ''' through and never raise PropertyChanged.
    ''' </summary>
    <Global.System.ComponentModel.BrowsableAttribute(False)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' With no Name on DataMember, the element is named after the property, here CooledTE.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CooledTE() As Double
        Get
            Return Me.CooledTEField
        End Get
        Set(ByVal value As Double)
            ' Double.Equals compares values, so assigning 0.0 over 0.0 raises nothing. Unlike the
            ' = operator it treats NaN as equal to NaN, so assigning NaN again is also silent.
            If Not (CooledTEField.Equals(value)) Then
                Me.CooledTEField = value
                Me.RaisePropertyChanged("CooledTE")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CoolstoreCode() As String
        Get
            Return Me.CoolstoreCodeField
        End Get
        Set(ByVal value As String)
            ' Strings are compared by reference, not by content. Assigning a different String
            ' instance that holds the same text still stores it and raises PropertyChanged;
            ' assigning the identical instance, or Nothing over Nothing, does not.
            If Not Object.ReferenceEquals(CoolstoreCodeField, value) Then
                Me.CoolstoreCodeField = value
                Me.RaisePropertyChanged("CoolstoreCode")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property FLCooled() As Integer
        Get
            Return Me.FLCooledField
        End Get
        Set(ByVal value As Integer)
            ' Integer comparison by value: setting 3 over 3 is silent, while setting 4 over 3
            ' stores 4 and raises FLCooled.
            If Not (FLCooledField.Equals(value)) Then
                Me.FLCooledField = value
                Me.RaisePropertyChanged("FLCooled")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property FromRoomCode() As String
        Get
            Return Me.FromRoomCodeField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(FromRoomCodeField, value) Then
                Me.FromRoomCodeField = value
                Me.RaisePropertyChanged("FromRoomCode")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property HiTag() As String
        Get
            Return Me.HiTagField
        End Get
        Set(ByVal value As String)
            ' Same reference check as the other strings, so a HiTag rebuilt from the same
            ' characters still raises PropertyChanged.
            If Not Object.ReferenceEquals(HiTagField, value) Then
                Me.HiTagField = value
                Me.RaisePropertyChanged("HiTag")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property InStoreTE() As Double
        Get
            Return Me.InStoreTEField
        End Get
        Set(ByVal value As Double)
            If Not (InStoreTEField.Equals(value)) Then
                Me.InStoreTEField = value
                Me.RaisePropertyChanged("InStoreTE")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Level() As String
        Get
            Return Me.LevelField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(LevelField, value) Then
                Me.LevelField = value
                Me.RaisePropertyChanged("Level")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property LoadOutPriorityCode() As String
        Get
            Return Me.LoadOutPriorityCodeField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(LoadOutPriorityCodeField, value) Then
                Me.LoadOutPriorityCodeField = value
                Me.RaisePropertyChanged("LoadOutPriorityCode")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property LocationDateTime() As Date
        Get
            Return Me.LocationDateTimeField
        End Get
        Set(ByVal value As Date)
            ' Date.Equals compares ticks only, so two Dates for the same clock value but different
            ' Kind count as equal, and the assignment neither stores the new Kind nor raises an
            ' event.
            If Not (LocationDateTimeField.Equals(value)) Then
                Me.LocationDateTimeField = value
                Me.RaisePropertyChanged("LocationDateTime")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property LocationSaveDateTime() As Date
        Get
            Return Me.LocationSaveDateTimeField
        End Get
        Set(ByVal value As Date)
            ' The same tick comparison applies, and this date is independent of LocationDateTime;
            ' nothing here keeps the two in any order.
            If Not (LocationSaveDateTimeField.Equals(value)) Then
                Me.LocationSaveDateTimeField = value
                Me.RaisePropertyChanged("LocationSaveDateTime")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MarketHolds() As String
        Get
            Return Me.MarketHoldsField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(MarketHoldsField, value) Then
                Me.MarketHoldsField = value
                Me.RaisePropertyChanged("MarketHolds")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MaterialCode() As String
        Get
            Return Me.MaterialCodeField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(MaterialCodeField, value) Then
                Me.MaterialCodeField = value
                Me.RaisePropertyChanged("MaterialCode")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property OK_UntilISO() As String
        Get
            Return Me.OK_UntilISOField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(OK_UntilISOField, value) Then
                Me.OK_UntilISOField = value
                Me.RaisePropertyChanged("OK_UntilISO")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property PackISO() As String
        Get
            Return Me.PackISOField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(PackISOField, value) Then
                Me.PackISOField = value
                Me.RaisePropertyChanged("PackISO")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Pallet() As String
        Get
            Return Me.PalletField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(PalletField, value) Then
                Me.PalletField = value
                Me.RaisePropertyChanged("Pallet")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Position() As Integer
        Get
            Return Me.PositionField
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, including negatives; no range is enforced before the value
            ' is stored.
            If Not (PositionField.Equals(value)) Then
                Me.PositionField = value
                Me.RaisePropertyChanged("Position")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ProductID() As String
        Get
            Return Me.ProductIDField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(ProductIDField, value) Then
                Me.ProductIDField = value
                Me.RaisePropertyChanged("ProductID")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ProtocolCode() As String
        Get
            Return Me.ProtocolCodeField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(ProtocolCodeField, value) Then
                Me.ProtocolCodeField = value
                Me.RaisePropertyChanged("ProtocolCode")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property RoomCode() As String
        Get
            Return Me.RoomCodeField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(RoomCodeField, value) Then
                Me.RoomCodeField = value
                Me.RaisePropertyChanged("RoomCode")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property RoomTypeCode() As String
        Get
            Return Me.RoomTypeCodeField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(RoomTypeCodeField, value) Then
                Me.RoomTypeCodeField = value
                Me.RaisePropertyChanged("RoomTypeCode")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property RowCode() As String
        Get
            Return Me.RowCodeField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(RowCodeField, value) Then
                Me.RowCodeField = value
                Me.RaisePropertyChanged("RowCode")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property UserName() As String
        Get
            Return Me.UserNameField
        End Get
        Set(ByVal value As String)
            If Not Object.ReferenceEquals(UserNameField, value) Then
                Me.UserNameField = value
                Me.RaisePropertyChanged("UserName")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property isLoaded() As Boolean
        Get
            Return Me.isLoadedField
        End Get
        Set(ByVal value As Boolean)
            ' Boolean comparison: setting True over True is silent, so listeners see only real
            ' changes of state.
            If Not (isLoadedField.Equals(value)) Then
                Me.isLoadedField = value
                Me.RaisePropertyChanged("isLoaded")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property isNewSegment() As Boolean
        Get
            Return Me.isNewSegmentField
        End Get
        Set(ByVal value As Boolean)
            If Not (isNewSegmentField.Equals(value)) Then
                Me.isNewSegmentField = value
                Me.RaisePropertyChanged("isNewSegment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each class declares its own event. A VB RaiseEvent does nothing when no handler is attached,
    ''' so the setters need no null check.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The event fires after the field is written, so a handler that reads the property gets the
    ''' new value. Protected lets derived classes raise it for their own members.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Describes one tag and a time window; a list of these is what GetHiTagData sends. Both dates are
''' plain strings, so their format is whatever the caller writes, and nothing here checks that
''' startDate comes before endDate.
''' </summary>
<System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="TagDataInterval", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoRix")> _
Public Class TagDataInterval
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Carries unknown members through a read-and-resend round trip, as in PalletLocationArguments.
    ''' </summary>
    <System.NonSerializedAttribute()> _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' OptionalField lets older field-serialized data without this value still load, leaving
    ''' Nothing.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private endDateField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private startDateField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private tagIdField As String

    <Global.System.ComponentModel.BrowsableAttribute(False)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property endDate() As String
        Get
            Return Me.endDateField
        End Get
        Set(ByVal value As String)
            ' Reference comparison: a new string with the same text as endDate still raises
            ' PropertyChanged with "endDate".
            If Not Object.ReferenceEquals(endDateField, value) Then
                Me.endDateField = value
                Me.RaisePropertyChanged("endDate")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property startDate() As String
        Get
            Return Me.startDateField
        End Get
        Set(ByVal value As String)
            ' As with endDate, no parsing happens on assignment, so a malformed date string is
            ' only noticed, if at all, by the service.
            If Not Object.ReferenceEquals(startDateField, value) Then
                Me.startDateField = value
                Me.RaisePropertyChanged("startDate")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property tagId() As String
        Get
            Return Me.tagIdField
        End Get
        Set(ByVal value As String)
            ' Nothing over Nothing is silent; any other change of instance raises "tagId".
            If Not Object.ReferenceEquals(tagIdField, value) Then
                Me.tagIdField = value
                Me.RaisePropertyChanged("tagId")
            End If
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Identical in each class, so the sender argument is always the instance whose property
    ''' changed.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Request shape with a numeric read id plus pallet and shipment strings. It is the only argument
''' of Dummy and DummyAsync.
''' </summary>
<System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="FSTagRequest", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoRix")> _
Public Class FSTagRequest
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    <System.NonSerializedAttribute()> _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' Defaults to 0 when not set or missing from older field-serialized data.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private HiTagReadIDField As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private PalletField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ShipmentField As String

    <Global.System.ComponentModel.BrowsableAttribute(False)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property HiTagReadID() As Integer
        Get
            Return Me.HiTagReadIDField
        End Get
        Set(ByVal value As Integer)
            ' Integer value comparison, so reassigning the same id raises nothing.
            If Not (HiTagReadIDField.Equals(value)) Then
                Me.HiTagReadIDField = value
                Me.RaisePropertyChanged("HiTagReadID")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Pallet() As String
        Get
            Return Me.PalletField
        End Get
        Set(ByVal value As String)
            ' Reference comparison as elsewhere; the element name is Pallet, the same name
            ' PalletLocationArguments uses within its own contract.
            If Not Object.ReferenceEquals(PalletField, value) Then
                Me.PalletField = value
                Me.RaisePropertyChanged("Pallet")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Shipment() As String
        Get
            Return Me.ShipmentField
        End Get
        Set(ByVal value As String)
            ' Shipment is a free string; nothing ties it to a shipmentID format used by the other
            ' operations.
            If Not Object.ReferenceEquals(ShipmentField, value) Then
                Me.ShipmentField = value
                Me.RaisePropertyChanged("Shipment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised only by the setters above; ExtensionData changes never reach it.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' A new PropertyChangedEventArgs is created on every raise, even when no handler is
        ' listening.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
