Namespace ws
    
    ''' <summary>
    ''' Generated WCF client: updating the service reference regenerates this file and drops manual
    ''' edits. Every operation sends Username and Password with each call and returns a string. Each
    ''' one comes as a blocking method plus a Task-returning Async twin. As a ClientBase it should
    ''' be closed after use, or aborted once faulted, since a faulted channel cannot be reused.
    ''' DebuggerStepThrough makes the debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class wsAccessSoapClient
        Inherits System.ServiceModel.ClientBase(Of Alritra.ws.wsAccessSoap)
        Implements Alritra.ws.wsAccessSoap
        
        ''' <summary>
        ''' Uses the default endpoint for this contract from the config file, and throws if there is
        ''' none or more than one.
        ''' </summary>
        Public Sub New()
            ' The channel is not opened here; ClientBase opens it on the first use of Channel, or
            ' when Open is called, so a wrong address shows up on the first operation rather than
            ' at construction.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The name must match an endpoint element in the config file.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' The endpoint name is looked up while the object is built, so a name missing from the
            ' config throws here rather than on the first call.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the configured binding but sends to remoteAddress instead of the configured
        ''' address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' ClientBase builds an EndpointAddress from the string, so a value that is not a valid
            ' absolute URI fails at construction.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Unlike the string overload, an EndpointAddress can carry an identity and headers as well
        ''' as the URI, and these go to the channel together with the configured binding.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no config entry; the binding and the address come entirely from the caller.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' The binding's transport must fit the address scheme, for example an HTTP binding
            ' with an http address; a mismatch fails when the channel is created, not in this
            ' constructor.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Each call forwards to the channel, and communication, timeout and fault exceptions reach
        ''' the caller.
        ''' </summary>
        Public Function GetManifest_By_ID(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As String Implements Alritra.ws.wsAccessSoap.GetManifest_By_ID
            ' Channel is one proxy shared by every operation on this instance, sync and Async
            ' alike, so after one call faults the channel, every later call on this client fails
            ' too.
            Return MyBase.Channel.GetManifest_By_ID(Username, Password, ManifestID)
        End Function
        
        ''' <summary>
        ''' Returns a Task without blocking the calling thread while the service answers.
        ''' </summary>
        Public Function GetManifest_By_IDAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.GetManifest_By_IDAsync
            ' The returned Task is not awaited here; communication and fault errors are observed
            ' when the caller awaits it, and blocking on the Task from a UI thread can deadlock if
            ' the continuation needs that thread.
            Return MyBase.Channel.GetManifest_By_IDAsync(Username, Password, ManifestID)
        End Function
        
        ''' <summary>
        ''' Only the credentials go out, so whatever number comes back is chosen by the service; two
        ''' calls are separate round trips with no state kept between them.
        ''' </summary>
        Public Function GetNewManifestNo(ByVal Username As String, ByVal Password As String) As String Implements Alritra.ws.wsAccessSoap.GetNewManifestNo
            Return MyBase.Channel.GetNewManifestNo(Username, Password)
        End Function
        
        Public Function GetNewManifestNoAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.GetNewManifestNoAsync
            ' Same request as GetNewManifestNo, returned through a Task instead of blocking.
            Return MyBase.Channel.GetNewManifestNoAsync(Username, Password)
        End Function
        
        ''' <summary>
        ''' There is no filter or paging argument, so the whole reply arrives as one string that the
        ''' caller has to parse.
        ''' </summary>
        Public Function GetManifests(ByVal Username As String, ByVal Password As String) As String Implements Alritra.ws.wsAccessSoap.GetManifests
            Return MyBase.Channel.GetManifests(Username, Password)
        End Function
        
        Public Function GetManifestsAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.GetManifestsAsync
            Return MyBase.Channel.GetManifestsAsync(Username, Password)
        End Function
        
        ''' <summary>
        ''' Name is forwarded unchanged, including Nothing or an empty string; what either means is
        ''' decided by the service.
        ''' </summary>
        Public Function getCustomers(ByVal Username As String, ByVal Password As String, ByVal Name As String) As String Implements Alritra.ws.wsAccessSoap.getCustomers
            Return MyBase.Channel.getCustomers(Username, Password, Name)
        End Function
        
        Public Function getCustomersAsync(ByVal Username As String, ByVal Password As String, ByVal Name As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.getCustomersAsync
            ' Because VB names are case-insensitive, callers can write GetCustomersAsync and still
            ' reach this member.
            Return MyBase.Channel.getCustomersAsync(Username, Password, Name)
        End Function
        
        ''' <summary>
        ''' ManifestDetailsID is a String here, so nothing on the client checks that it holds a
        ''' number before it is sent.
        ''' </summary>
        Public Function GetManifestDetails_By_ID(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As String Implements Alritra.ws.wsAccessSoap.GetManifestDetails_By_ID
            Return MyBase.Channel.GetManifestDetails_By_ID(Username, Password, ManifestDetailsID)
        End Function
        
        Public Function GetManifestDetails_By_IDAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.GetManifestDetails_By_IDAsync
            Return MyBase.Channel.GetManifestDetails_By_IDAsync(Username, Password, ManifestDetailsID)
        End Function
        
        ''' <summary>
        ''' Str carries the whole update as one string; the client neither builds nor checks its
        ''' layout, so a malformed value is only rejected by the service.
        ''' </summary>
        Public Function Update_Manifest(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String Implements Alritra.ws.wsAccessSoap.Update_Manifest
            Return MyBase.Channel.Update_Manifest(Username, Password, Str)
        End Function
        
        Public Function Update_ManifestAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.Update_ManifestAsync
            Return MyBase.Channel.Update_ManifestAsync(Username, Password, Str)
        End Function
        
        ''' <summary>
        ''' ManifestDetailsID is an Integer here but a String in GetManifestDetails_By_ID, so
        ''' callers convert between the two.
        ''' </summary>
        Public Function Delete_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As Integer) As String Implements Alritra.ws.wsAccessSoap.Delete_ManifestDetails
            ' With an Integer parameter, a caller holding the String ID used by
            ' GetManifestDetails_By_ID must convert first, for example CInt("42") gives 42, while
            ' CInt("abc") throws before any request is sent.
            Return MyBase.Channel.Delete_ManifestDetails(Username, Password, ManifestDetailsID)
        End Function
        
        Public Function Delete_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As Integer) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.Delete_ManifestDetailsAsync
            ' Same Integer parameter as the blocking form, so the conversion also has to happen
            ' before the call, outside the Task.
            Return MyBase.Channel.Delete_ManifestDetailsAsync(Username, Password, ManifestDetailsID)
        End Function
        
        Public Function Update_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String Implements Alritra.ws.wsAccessSoap.Update_ManifestDetails
            ' Takes the same Username, Password, Str shape as Update_Manifest, but the detail
            ' record goes through a separate operation.
            Return MyBase.Channel.Update_ManifestDetails(Username, Password, Str)
        End Function
        
        Public Function Update_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.Update_ManifestDetailsAsync
            Return MyBase.Channel.Update_ManifestDetailsAsync(Username, Password, Str)
        End Function
        
        ''' <summary>
        ''' ManifestID is an Integer here but a String in GetManifest_By_ID.
        ''' </summary>
        Public Function CloseManifest(ByVal Username As String, ByVal Password As String, ByVal ManifestID As Integer) As String Implements Alritra.ws.wsAccessSoap.CloseManifest
            ' A caller holding the String ID from GetManifest_By_ID must convert it to Integer
            ' first, and a value beyond Integer's range throws OverflowException on the client.
            Return MyBase.Channel.CloseManifest(Username, Password, ManifestID)
        End Function
        
        Public Function CloseManifestAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As Integer) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.CloseManifestAsync
            Return MyBase.Channel.CloseManifestAsync(Username, Password, ManifestID)
        End Function
        
        Public Function Add_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String Implements Alritra.ws.wsAccessSoap.Add_ManifestDetails
            ' Add and Update for details share the same signature, so passing a Str to the wrong
            ' one compiles fine and only the service can tell them apart.
            Return MyBase.Channel.Add_ManifestDetails(Username, Password, Str)
        End Function
        
        Public Function Add_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.Add_ManifestDetailsAsync
            Return MyBase.Channel.Add_ManifestDetailsAsync(Username, Password, Str)
        End Function
        
        Public Function GetBarcode(ByVal Username As String, ByVal Password As String) As String Implements Alritra.ws.wsAccessSoap.GetBarcode
            ' Takes only the credentials; each call is its own request, so the client keeps no
            ' barcode state between calls.
            Return MyBase.Channel.GetBarcode(Username, Password)
        End Function
        
        Public Function GetBarcodeAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.GetBarcodeAsync
            Return MyBase.Channel.GetBarcodeAsync(Username, Password)
        End Function
        
        ''' <summary>
        ''' Str is passed through as is; its layout is set by the service and is not checked here.
        ''' </summary>
        Public Function Add_Manifest_Fully(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String Implements Alritra.ws.wsAccessSoap.Add_Manifest_Fully
            Return MyBase.Channel.Add_Manifest_Fully(Username, Password, Str)
        End Function
        
        Public Function Add_Manifest_FullyAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.Add_Manifest_FullyAsync
            ' Str is passed through as in the blocking form, and the reply string arrives once the
            ' Task completes.
            Return MyBase.Channel.Add_Manifest_FullyAsync(Username, Password, Str)
        End Function
        
        ''' <summary>
        ''' Sends the current password and the new one in the same call.
        ''' </summary>
        Public Function ChangePassword(ByVal Username As String, ByVal Password As String, ByVal newPassword As String) As String Implements Alritra.ws.wsAccessSoap.ChangePassword
            ' The client stores no credentials between calls, so after a successful change, every
            ' later call must pass newPassword as Password.
            Return MyBase.Channel.ChangePassword(Username, Password, newPassword)
        End Function
        
        Public Function ChangePasswordAsync(ByVal Username As String, ByVal Password As String, ByVal newPassword As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.ChangePasswordAsync
            Return MyBase.Channel.ChangePasswordAsync(Username, Password, newPassword)
        End Function
        
        Public Function CheckLogin(ByVal Username As String, ByVal Password As String) As String Implements Alritra.ws.wsAccessSoap.CheckLogin
            ' No session or token is kept by this class, so a successful CheckLogin does not spare
            ' later calls from sending Username and Password again.
            Return MyBase.Channel.CheckLogin(Username, Password)
        End Function
        
        Public Function CheckLoginAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.CheckLoginAsync
            Return MyBase.Channel.CheckLoginAsync(Username, Password)
        End Function
        
        Public Function AddNewManifest(ByVal Username As String, ByVal Password As String) As String Implements Alritra.ws.wsAccessSoap.AddNewManifest
            ' Like GetNewManifestNo it sends only the credentials, so any values the new manifest
            ' gets come from the service.
            Return MyBase.Channel.AddNewManifest(Username, Password)
        End Function
        
        Public Function AddNewManifestAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.AddNewManifestAsync
            Return MyBase.Channel.AddNewManifestAsync(Username, Password)
        End Function
        
        Public Function GetManifestDetails_By_ID_ForPrint(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As String Implements Alritra.ws.wsAccessSoap.GetManifestDetails_By_ID_ForPrint
            ' The ID is a String, as in GetManifestDetails_By_ID, so the same value can be passed
            ' to both without conversion.
            Return MyBase.Channel.GetManifestDetails_By_ID_ForPrint(Username, Password, ManifestDetailsID)
        End Function
        
        Public Function GetManifestDetails_By_ID_ForPrintAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.GetManifestDetails_By_ID_ForPrintAsync
            Return MyBase.Channel.GetManifestDetails_By_ID_ForPrintAsync(Username, Password, ManifestDetailsID)
        End Function
        
        Public Function GetManifestDetails_By_ManifestID_ForPrint(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As String Implements Alritra.ws.wsAccessSoap.GetManifestDetails_By_ManifestID_ForPrint
            ' Keyed by the manifest rather than a single detail row; ManifestID is a String here,
            ' unlike the Integer in CloseManifest.
            Return MyBase.Channel.GetManifestDetails_By_ManifestID_ForPrint(Username, Password, ManifestID)
        End Function
        
        Public Function GetManifestDetails_By_ManifestID_ForPrintAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.GetManifestDetails_By_ManifestID_ForPrintAsync
            Return MyBase.Channel.GetManifestDetails_By_ManifestID_ForPrintAsync(Username, Password, ManifestID)
        End Function
        
        Public Function GetMappedCustomersRoutes(ByVal Username As String, ByVal Password As String) As String Implements Alritra.ws.wsAccessSoap.GetMappedCustomersRoutes
            ' Takes only the credentials, with no customer or route filter, so the full reply is
            ' returned as one string.
            Return MyBase.Channel.GetMappedCustomersRoutes(Username, Password)
        End Function
        
        Public Function GetMappedCustomersRoutesAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements Alritra.ws.wsAccessSoap.GetMappedCustomersRoutesAsync
            ' Last operation on the shared channel; once done with the client, call Close, or
            ' Abort if the channel has faulted, as for every ClientBase.
            Return MyBase.Channel.GetMappedCustomersRoutesAsync(Username, Password)
        End Function
    End Class
End Namespace
