' Client proxy for a SOAP service built on WCF's ClientBase. Each method hands its arguments
' unchanged to the channel that ClientBase creates for the chosen endpoint and returns the
' service's reply string as is. Each of the 18 operations appears twice, as a blocking call and as
' an Async twin returning Task(Of String), and every one takes Username and Password first, so
' credentials are sent with each request. Choose the endpoint through a constructor, then call
' operations; ClientBase opens the channel on first use.
Namespace ws
''' <summary>
''' DebuggerStepThrough makes the debugger step over these members rather than into them.
''' </summary>
<System.Diagnostics.DebuggerStepThrough(),
 System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")>
Public Class wsAccessSoapClient
    Inherits System.ServiceModel.ClientBase(Of Alritra.ws.wsAccessSoap)
    Implements Alritra.ws.wsAccessSoap

    ''' <summary>
    ''' Reads the one endpoint configured for the wsAccessSoap contract in the application
    ''' configuration; ClientBase throws if there is none or more than one.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Picks the endpoint element with this name when several are configured.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub

    ''' <summary>
    ''' Keeps the named endpoint's binding and behaviours but sends requests to remoteAddress
    ''' instead of the configured address.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Same as above, with the address given as an EndpointAddress.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Needs no configuration entry at all: binding and address come entirely from code.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' Blocks until the reply arrives; SOAP faults, timeouts and transport errors reach the caller
    ''' as exceptions from this call.
    ''' </summary>
    Public Function GetManifest_By_ID(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As String Implements wsAccessSoap.GetManifest_By_ID
        Return MyBase.Channel.GetManifest_By_ID(Username, Password, ManifestID)
    End Function

    ''' <summary>
    ''' Returns at once; the task completes with the same string the blocking call would give, and
    ''' failures surface when the task is awaited.
    ''' </summary>
    Public Function GetManifest_By_IDAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.GetManifest_By_IDAsync
        Return MyBase.Channel.GetManifest_By_IDAsync(Username, Password, ManifestID)
    End Function

    ''' <summary>
    ''' Needs only the credentials, and the new number comes back as a string, not an Integer.
    ''' </summary>
    Public Function GetNewManifestNo(ByVal Username As String, ByVal Password As String) As String Implements wsAccessSoap.GetNewManifestNo
        Return MyBase.Channel.GetNewManifestNo(Username, Password)
    End Function

    Public Function GetNewManifestNoAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.GetNewManifestNoAsync
        Return MyBase.Channel.GetNewManifestNoAsync(Username, Password)
    End Function

    ''' <summary>
    ''' Like GetNewManifestNo, takes only credentials; whatever the reply holds arrives as one
    ''' string that the caller must parse.
    ''' </summary>
    Public Function GetManifests(ByVal Username As String, ByVal Password As String) As String Implements wsAccessSoap.GetManifests
        Return MyBase.Channel.GetManifests(Username, Password)
    End Function

    Public Function GetManifestsAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.GetManifestsAsync
        Return MyBase.Channel.GetManifestsAsync(Username, Password)
    End Function

    ''' <summary>
    ''' Name is passed through unchecked; this client applies no filtering of its own.
    ''' </summary>
    Public Function getCustomers(ByVal Username As String, ByVal Password As String, ByVal Name As String) As String Implements wsAccessSoap.getCustomers
        Return MyBase.Channel.getCustomers(Username, Password, Name)
    End Function

    Public Function getCustomersAsync(ByVal Username As String, ByVal Password As String, ByVal Name As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.getCustomersAsync
        Return MyBase.Channel.getCustomersAsync(Username, Password, Name)
    End Function

    ''' <summary>
    ''' The details ID travels as a String here, while Delete_ManifestDetails and CloseManifest take
    ''' Integer IDs, so callers convert accordingly.
    ''' </summary>
    Public Function GetManifestDetails_By_ID(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As String Implements wsAccessSoap.GetManifestDetails_By_ID
        Return MyBase.Channel.GetManifestDetails_By_ID(Username, Password, ManifestDetailsID)
    End Function

    Public Function GetManifestDetails_By_IDAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.GetManifestDetails_By_IDAsync
        Return MyBase.Channel.GetManifestDetails_By_IDAsync(Username, Password, ManifestDetailsID)
    End Function

    ''' <summary>
    ''' Str is an opaque payload: this class neither builds nor validates it and returns the reply
    ''' unread, so callers must check the reply for the outcome.
    ''' </summary>
    Public Function Update_Manifest(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String Implements wsAccessSoap.Update_Manifest
        Return MyBase.Channel.Update_Manifest(Username, Password, Str)
    End Function

    Public Function Update_ManifestAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.Update_ManifestAsync
        Return MyBase.Channel.Update_ManifestAsync(Username, Password, Str)
    End Function

    ''' <summary>
    ''' Takes the ID as Integer, unlike the String IDs of the lookup methods.
    ''' </summary>
    Public Function Delete_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As Integer) As String Implements wsAccessSoap.Delete_ManifestDetails
        Return MyBase.Channel.Delete_ManifestDetails(Username, Password, ManifestDetailsID)
    End Function

    Public Function Delete_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As Integer) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.Delete_ManifestDetailsAsync
        Return MyBase.Channel.Delete_ManifestDetailsAsync(Username, Password, ManifestDetailsID)
    End Function

    Public Function Update_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String Implements wsAccessSoap.Update_ManifestDetails
        Return MyBase.Channel.Update_ManifestDetails(Username, Password, Str)
    End Function

    Public Function Update_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.Update_ManifestDetailsAsync
        Return MyBase.Channel.Update_ManifestDetailsAsync(Username, Password, Str)
    End Function

    ''' <summary>
    ''' Also takes an Integer ID, and the result string is returned unread.
    ''' </summary>
    Public Function CloseManifest(ByVal Username As String, ByVal Password As String, ByVal ManifestID As Integer) As String Implements wsAccessSoap.CloseManifest
        Return MyBase.Channel.CloseManifest(Username, Password, ManifestID)
    End Function

    Public Function CloseManifestAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As Integer) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.CloseManifestAsync
        Return MyBase.Channel.CloseManifestAsync(Username, Password, ManifestID)
    End Function

    ''' <summary>
    ''' Same pattern as Update_ManifestDetails: the caller supplies Str in whatever form the service
    ''' expects.
    ''' </summary>
    Public Function Add_ManifestDetails(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String Implements wsAccessSoap.Add_ManifestDetails
        Return MyBase.Channel.Add_ManifestDetails(Username, Password, Str)
    End Function

    Public Function Add_ManifestDetailsAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.Add_ManifestDetailsAsync
        Return MyBase.Channel.Add_ManifestDetailsAsync(Username, Password, Str)
    End Function

    ''' <summary>
    ''' Takes credentials only, like GetManifests and GetNewManifestNo.
    ''' </summary>
    Public Function GetBarcode(ByVal Username As String, ByVal Password As String) As String Implements wsAccessSoap.GetBarcode
        Return MyBase.Channel.GetBarcode(Username, Password)
    End Function

    Public Function GetBarcodeAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.GetBarcodeAsync
        Return MyBase.Channel.GetBarcodeAsync(Username, Password)
    End Function

    Public Function Add_Manifest_Fully(ByVal Username As String, ByVal Password As String, ByVal Str As String) As String Implements wsAccessSoap.Add_Manifest_Fully
        Return MyBase.Channel.Add_Manifest_Fully(Username, Password, Str)
    End Function

    Public Function Add_Manifest_FullyAsync(ByVal Username As String, ByVal Password As String, ByVal Str As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.Add_Manifest_FullyAsync
        Return MyBase.Channel.Add_Manifest_FullyAsync(Username, Password, Str)
    End Function

    ''' <summary>
    ''' Sends Password and newPassword as given; this method neither compares them nor reads the
    ''' reply.
    ''' </summary>
    Public Function ChangePassword(ByVal Username As String, ByVal Password As String, ByVal newPassword As String) As String Implements wsAccessSoap.ChangePassword
        Return MyBase.Channel.ChangePassword(Username, Password, newPassword)
    End Function

    Public Function ChangePasswordAsync(ByVal Username As String, ByVal Password As String, ByVal newPassword As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.ChangePasswordAsync
        Return MyBase.Channel.ChangePasswordAsync(Username, Password, newPassword)
    End Function

    ''' <summary>
    ''' Does not interpret the reply; whether the login was accepted must be read by the caller from
    ''' the returned string.
    ''' </summary>
    Public Function CheckLogin(ByVal Username As String, ByVal Password As String) As String Implements wsAccessSoap.CheckLogin
        Return MyBase.Channel.CheckLogin(Username, Password)
    End Function

    Public Function CheckLoginAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.CheckLoginAsync
        Return MyBase.Channel.CheckLoginAsync(Username, Password)
    End Function

    ''' <summary>
    ''' Takes only credentials, unlike Add_Manifest_Fully, which also sends a Str payload.
    ''' </summary>
    Public Function AddNewManifest(ByVal Username As String, ByVal Password As String) As String Implements wsAccessSoap.AddNewManifest
        Return MyBase.Channel.AddNewManifest(Username, Password)
    End Function

    ''' <summary>
    ''' Returns the channel's task without awaiting it, so no synchronization context is captured
    ''' here.
    ''' </summary>
    Public Function AddNewManifestAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.AddNewManifestAsync
        Return MyBase.Channel.AddNewManifestAsync(Username, Password)
    End Function

    ''' <summary>
    ''' The two ForPrint lookups differ only in which ID they pass: a details ID here, a manifest ID
    ''' in the next pair.
    ''' </summary>
    Public Function GetManifestDetails_By_ID_ForPrint(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As String Implements wsAccessSoap.GetManifestDetails_By_ID_ForPrint
        Return MyBase.Channel.GetManifestDetails_By_ID_ForPrint(Username, Password, ManifestDetailsID)
    End Function

    Public Function GetManifestDetails_By_ID_ForPrintAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestDetailsID As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.GetManifestDetails_By_ID_ForPrintAsync
        Return MyBase.Channel.GetManifestDetails_By_ID_ForPrintAsync(Username, Password, ManifestDetailsID)
    End Function

    Public Function GetManifestDetails_By_ManifestID_ForPrint(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As String Implements wsAccessSoap.GetManifestDetails_By_ManifestID_ForPrint
        Return MyBase.Channel.GetManifestDetails_By_ManifestID_ForPrint(Username, Password, ManifestID)
    End Function

    Public Function GetManifestDetails_By_ManifestID_ForPrintAsync(ByVal Username As String, ByVal Password As String, ByVal ManifestID As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.GetManifestDetails_By_ManifestID_ForPrintAsync
        Return MyBase.Channel.GetManifestDetails_By_ManifestID_ForPrintAsync(Username, Password, ManifestID)
    End Function

    ''' <summary>
    ''' Takes credentials only; the reply comes back as a single string.
    ''' </summary>
    Public Function GetMappedCustomersRoutes(ByVal Username As String, ByVal Password As String) As String Implements wsAccessSoap.GetMappedCustomersRoutes
        Return MyBase.Channel.GetMappedCustomersRoutes(Username, Password)
    End Function

    ''' <summary>
    ''' Like every Async member, this returns the channel's task directly and adds no retry or
    ''' caching; the timeout is the one set on the binding.
    ''' </summary>
    Public Function GetMappedCustomersRoutesAsync(ByVal Username As String, ByVal Password As String) As System.Threading.Tasks.Task(Of String) Implements wsAccessSoap.GetMappedCustomersRoutesAsync
        Return MyBase.Channel.GetMappedCustomersRoutesAsync(Username, Password)
    End Function
End Class
End Namespace
