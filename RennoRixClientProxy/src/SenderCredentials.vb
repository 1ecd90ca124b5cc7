''' <summary>
''' Data contract passed as the credentials of the shipment calls. No caller reads or sets any
''' field of it, so it carries none beyond ExtensionData.
''' </summary>
<System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="SenderCredentials", [Namespace]:="http://schemas.datacontract.org/2004/07/RennoRix")> _
Public Class SenderCredentials
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject

    <System.NonSerializedAttribute()> _
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    <Global.System.ComponentModel.BrowsableAttribute(False)> _
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property
End Class
