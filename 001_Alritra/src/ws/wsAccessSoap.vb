' Declares the SOAP contract a WCF client uses to call a remote manifest and customer service.
' Every operation takes a username and password as its first two arguments and returns a single
' string, so credentials travel with each request rather than being held by the interface. Each
' operation appears twice: once as a blocking function and once as a Task-returning Async function
' bound to the same Action URI. Because they share an action, callers can use either form and both
' go through the same message exchange. The endpoint and binding are picked from configuration
' through the contract's configuration name.
Option Strict On
Option Explicit On


Namespace ws
    
    ''' <summary>
    ''' An endpoint element in the client configuration must reference the ConfigurationName string.
    ''' It currently equals the namespace-qualified interface name, but it is a separate literal, so
    ''' renaming the interface or namespace leaves it unchanged while editing it requires the
    ''' configuration entry to change too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ws.wsAccessSoap")>  _
    Public Interface wsAccessSoap
        
        ''' <summary>
        ''' XmlSerializerFormat makes WCF use XmlSerializer for this operation's messages, and
        ''' SupportFaults lets SOAP faults be read through that serializer. ReplyAction * accepts a
        ''' response carrying any action header. ManifestID is sent as text here, unlike
        ''' CloseManifest, which takes an Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifest_By_ID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetManifest_By_ID(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As String
        
        ''' <summary>
        ''' This member shares the Action URI of GetManifest_By_ID, so WCF treats the pair as one
        ''' operation, and the Task completes with the same string the blocking call returns. Keep
        ''' both Action strings identical when editing either, or the two members stop being matched
        ''' as one operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifest_By_ID", ReplyAction:="*")>  _
        Function GetManifest_By_IDAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Only the credentials are sent, so any value in the reply is chosen by the service alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewManifestNo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewManifestNo(ByVal Username As String, ByVal Password As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewManifestNo", ReplyAction:="*")>  _
        Function GetNewManifestNoAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Takes no filter argument; the full result for the given credentials comes back packed
        ''' into one string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifests", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetManifests(ByVal Username As String, ByVal Password As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifests", ReplyAction:="*")>  _
        Function GetManifestsAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Name is sent as a third string element beside the credentials and is passed through
        ''' untouched. Any matching rule is applied by the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/getCustomers", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCustomers(ByVal Username As String, ByVal Password As String, ByVal Name As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/getCustomers", ReplyAction:="*")>  _
        Function getCustomersAsync(ByVal Username As String, ByVal Password As String, ByVal Name As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' The detail ID travels as a string here but as an Integer in Delete_ManifestDetails. For
        ''' example, a caller holding detail 42 passes "42" to this method and 42 to the delete.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifestDetails_By_ID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetManifestDetails_By_ID(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifestDetails_By_ID", ReplyAction:="*")>  _
        Function GetManifestDetails_By_IDAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' The data to update goes in Str as one string. The contract fixes no layout for it, so
        ''' client and service must agree on its format.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Update_Manifest", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Update_Manifest(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Update_Manifest", ReplyAction:="*")>  _
        Function Update_ManifestAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' ManifestDetailsID is an Integer, so XmlSerializer writes it as an xs:int element. Only
        ''' values in the Int32 range can be sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Delete_ManifestDetails", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Delete_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Delete_ManifestDetails", ReplyAction:="*")>  _
        Function Delete_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As Integer) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Uses the same single-string Str payload as Update_Manifest and Add_ManifestDetails. Only
        ''' the Action URI tells the service which of the three is meant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Update_ManifestDetails", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Update_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Update_ManifestDetails", ReplyAction:="*")>  _
        Function Update_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Takes the manifest ID as an Integer, whereas GetManifest_By_ID takes it as a string. A
        ''' caller holding the ID as text must convert it before calling this method.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CloseManifest", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CloseManifest(ByVal Username As String, ByVal Password As String, ByVal ManifestID As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CloseManifest", ReplyAction:="*")>  _
        Function CloseManifestAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As Integer) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Sends the new detail data in Str. The reply string is the only result the contract
        ''' returns to the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Add_ManifestDetails", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Add_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Add_ManifestDetails", ReplyAction:="*")>  _
        Function Add_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Like GetNewManifestNo, this sends nothing but the credentials.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetBarcode", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetBarcode(ByVal Username As String, ByVal Password As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetBarcode", ReplyAction:="*")>  _
        Function GetBarcodeAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Carries its whole payload in Str under its own action, separate from AddNewManifest,
        ''' which sends no payload at all.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Add_Manifest_Fully", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Add_Manifest_Fully(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Add_Manifest_Fully", ReplyAction:="*")>  _
        Function Add_Manifest_FullyAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Password carries the current password and newPassword the replacement. Because every
        ''' operation resends credentials, a caller whose change succeeds must pass newPassword as
        ''' Password on later calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ChangePassword", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ChangePassword(ByVal Username As String, ByVal Password As String, ByVal newPassword As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ChangePassword", ReplyAction:="*")>  _
        Function ChangePasswordAsync(ByVal Username As String, ByVal Password As String, ByVal newPassword As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Sends only the credentials. The outcome is reported in the returned string rather than
        ''' as a Boolean, so callers must read that string to learn the result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CheckLogin", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CheckLogin(ByVal Username As String, ByVal Password As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CheckLogin", ReplyAction:="*")>  _
        Function CheckLoginAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Has a different action from GetNewManifestNo even though both send only credentials, so
        ''' the service can tell the two requests apart.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AddNewManifest", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AddNewManifest(ByVal Username As String, ByVal Password As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AddNewManifest", ReplyAction:="*")>  _
        Function AddNewManifestAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' This is a print variant of GetManifestDetails_By_ID. It takes the same string detail ID
        ''' but uses its own action, so the service can answer it differently.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifestDetails_By_ID_ForPrint", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetManifestDetails_By_ID_ForPrint(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifestDetails_By_ID_ForPrint", ReplyAction:="*")>  _
        Function GetManifestDetails_By_ID_ForPrintAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Takes a manifest ID rather than a detail ID, as a string, and uses its own action,
        ''' distinct from GetManifestDetails_By_ID_ForPrint.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifestDetails_By_ManifestID_ForPrint", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetManifestDetails_By_ManifestID_ForPrint(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetManifestDetails_By_ManifestID_ForPrint", ReplyAction:="*")>  _
        Function GetManifestDetails_By_ManifestID_ForPrintAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Sends only the credentials and returns the mapped result as one string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMappedCustomersRoutes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetMappedCustomersRoutes(ByVal Username As String, ByVal Password As String) As String
        
        ''' <summary>
        ''' Async twin of GetMappedCustomersRoutes, sharing its action. This pair closes the
        ''' contract, so any new operation added here needs its own matching sync and async members.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMappedCustomersRoutes", ReplyAction:="*")>  _
        Function GetMappedCustomersRoutesAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String)
        
    End Interface
    
End Namespace
