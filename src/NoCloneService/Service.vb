' Wraps a remote SOAP web service so the application can call its operations over HTTP: greeting,
' version and update queries, e-mail subscription, tell-a-friend messages, registration-code
' recording, and score calculation and submission. Each operation has a blocking method that
' passes the operation name and an argument array to Invoke and casts element 0 of the returned
' array. It also has two Async overloads that start InvokeAsync with a callback created once and
' cached in a field; that callback wraps the outcome in a typed event-args object and raises the
' matching Completed event. The event-args classes hold the raw result array and unwrap it only
' through Result, after checking for errors or cancellation. Url and UseDefaultCredentials replace
' the base properties so that default credentials switched on automatically for a localhost
' endpoint are switched off again when the URL moves away, unless the caller set credentials
' explicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NoCloneService
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding that every operation below belongs to, and
    ''' DebuggerStepThrough makes the debugger step over the members of this class instead of into
    ''' them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to InvokeAsync for HelloWorld; it stays Nothing until the first
        ''' asynchronous HelloWorld call and is reused afterwards, and the fields below follow the
        ''' same pattern for their own operations.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVersionNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsUpdatesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUpdateDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsCriticalUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubcribeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TellFriendOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertTellFriendRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertRegCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetScoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubmitScoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubmitScore2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Is False only while the credentials in use were turned on by the constructor for a local
        ''' endpoint; any assignment through the UseDefaultCredentials property makes it True, and
        ''' the Url setter then stops changing credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Builds a proxy aimed at the endpoint stored in application settings, so moving the
        ''' service needs no code change as long as the setting is updated.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter; at this point MyBase.Url has not
            ' been set yet, so IsLocalFileSystemWebService sees no URL, returns False and the
            ' setter leaves credentials alone.
            Me.Url = My.MySettings.Default.NoClone4_NoCloneService_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the previous line, because the shadowing UseDefaultCredentials
                ' setter has just set the flag to True; resetting it marks the credentials as
                ' automatic so a later move to a remote URL can clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint counts as explicitly configured, so later Url changes never
                ' touch UseDefaultCredentials on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Replaces the base Url so that a change of endpoint can also undo credentials the
        ''' constructor enabled automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays False; going
                    ' through Me.UseDefaultCredentials would mark it as a caller choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned only after the check, because the check reads the old value from
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any write, even one that repeats the current value, counts as a caller decision and
        ''' turns off the automatic clearing in the Url setter.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from the completion callback of HelloWorldAsync; nothing is raised, and no result
        ''' object is built, while no handler is attached.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event GetVersionNumberCompleted As GetVersionNumberCompletedEventHandler
        
        Public Event IsUpdatesCompleted As IsUpdatesCompletedEventHandler
        
        Public Event GetUpdateDetailCompleted As GetUpdateDetailCompletedEventHandler
        
        Public Event IsCriticalUpdateCompleted As IsCriticalUpdateCompletedEventHandler
        
        Public Event SubcribeCompleted As SubcribeCompletedEventHandler
        
        Public Event TellFriendCompleted As TellFriendCompletedEventHandler
        
        Public Event InsertTellFriendRecordCompleted As InsertTellFriendRecordCompletedEventHandler
        
        Public Event InsertRegCodeCompleted As InsertRegCodeCompletedEventHandler
        
        Public Event GetScoreCompleted As GetScoreCompletedEventHandler
        
        Public Event SubmitScoreCompleted As SubmitScoreCompletedEventHandler
        
        Public Event SubmitScore2Completed As SubmitScore2CompletedEventHandler
        
        ''' <summary>
        ''' The attribute gives the SOAPAction and the namespaces for the request and response
        ''' elements; with wrapped literal style, parameters travel as child elements of one element
        ''' named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an empty array because HelloWorld takes no arguments; a SOAP
            ' fault or transport failure comes back as an exception from Invoke, not as a value in
            ' results.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' Element 0 of the array Invoke returns holds the deserialized return value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes no user state, so handlers of HelloWorldCompleted
        ''' cannot tell this call apart from others started the same way.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome arrives later through OnHelloWorldOperationCompleted and
        ''' the HelloWorldCompleted event, with userState copied into the event arguments.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' Creates the delegate once per proxy instance, so repeated asynchronous calls share a
            ' single callback object.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback that InvokeAsync runs when the call finishes; arg is expected to be an
        ''' InvokeCompletedEventArgs, and the cast on the next lines fails for any other type.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the backing delegate field Visual Basic creates for the
            ' HelloWorldCompleted event; it is Nothing while no handler is attached.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged; the typed
                ' wrapper only adds a Result property that checks Error and Cancelled before
                ' reading.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVersionNumber", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersionNumber() As String
            ' No arguments are sent; the service's answer comes back as a string in element 0.
            Dim results() As Object = Me.Invoke("GetVersionNumber", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVersionNumberAsync()
            Me.GetVersionNumberAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same pattern as HelloWorldAsync: the callback is created on first use, then
        ''' InvokeAsync returns at once and GetVersionNumberCompleted reports the outcome.
        ''' </summary>
        Public Overloads Sub GetVersionNumberAsync(ByVal userState As Object)
            If (Me.GetVersionNumberOperationCompleted Is Nothing) Then
                Me.GetVersionNumberOperationCompleted = AddressOf Me.OnGetVersionNumberOperationCompleted
            End If
            Me.InvokeAsync("GetVersionNumber", New Object(-1) {}, Me.GetVersionNumberOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionNumberOperationCompleted(ByVal arg As Object)
            ' Skips building the event arguments while no handler is subscribed to
            ' GetVersionNumberCompleted.
            If (Not (Me.GetVersionNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionNumberCompleted(Me, New GetVersionNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string parameter named VersionNumber and expects a Boolean back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IsUpdates", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsUpdates(ByVal VersionNumber As String) As Boolean
            ' The single-element array supplies the VersionNumber parameter; a Nothing value is
            ' still sent in that slot.
            Dim results() As Object = Me.Invoke("IsUpdates", New Object() {VersionNumber})
            ' CType unboxes the returned Object; the cast throws if the response deserialized to
            ' something other than a Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub IsUpdatesAsync(ByVal VersionNumber As String)
            Me.IsUpdatesAsync(VersionNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends VersionNumber the same way the blocking IsUpdates does, and delivers the Boolean
        ''' through IsUpdatesCompletedEventArgs.Result.
        ''' </summary>
        Public Overloads Sub IsUpdatesAsync(ByVal VersionNumber As String, ByVal userState As Object)
            If (Me.IsUpdatesOperationCompleted Is Nothing) Then
                Me.IsUpdatesOperationCompleted = AddressOf Me.OnIsUpdatesOperationCompleted
            End If
            Me.InvokeAsync("IsUpdates", New Object() {VersionNumber}, Me.IsUpdatesOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsUpdatesOperationCompleted(ByVal arg As Object)
            ' No handler attached means the finished call is dropped without building event
            ' arguments.
            If (Not (Me.IsUpdatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsUpdatesCompleted(Me, New IsUpdatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetUpdateDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUpdateDetail(ByVal VersionNumber As String) As String
            ' Same single-argument request shape as IsUpdates, but the reply is read as a string.
            Dim results() As Object = Me.Invoke("GetUpdateDetail", New Object() {VersionNumber})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetUpdateDetailAsync(ByVal VersionNumber As String)
            Me.GetUpdateDetailAsync(VersionNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Like GetUpdateDetail, but finishes through the GetUpdateDetailCompleted event instead of
        ''' a return value.
        ''' </summary>
        Public Overloads Sub GetUpdateDetailAsync(ByVal VersionNumber As String, ByVal userState As Object)
            If (Me.GetUpdateDetailOperationCompleted Is Nothing) Then
                Me.GetUpdateDetailOperationCompleted = AddressOf Me.OnGetUpdateDetailOperationCompleted
            End If
            Me.InvokeAsync("GetUpdateDetail", New Object() {VersionNumber}, Me.GetUpdateDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUpdateDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUpdateDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUpdateDetailCompleted(Me, New GetUpdateDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IsCriticalUpdate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsCriticalUpdate(ByVal VersionNumber As String) As Boolean
            ' Same request shape as IsUpdates, under a different SOAP action; element 0 is unboxed
            ' to Boolean.
            Dim results() As Object = Me.Invoke("IsCriticalUpdate", New Object() {VersionNumber})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub IsCriticalUpdateAsync(ByVal VersionNumber As String)
            Me.IsCriticalUpdateAsync(VersionNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Boolean answer is read from IsCriticalUpdateCompletedEventArgs.Result in the event
        ''' handler.
        ''' </summary>
        Public Overloads Sub IsCriticalUpdateAsync(ByVal VersionNumber As String, ByVal userState As Object)
            If (Me.IsCriticalUpdateOperationCompleted Is Nothing) Then
                Me.IsCriticalUpdateOperationCompleted = AddressOf Me.OnIsCriticalUpdateOperationCompleted
            End If
            Me.InvokeAsync("IsCriticalUpdate", New Object() {VersionNumber}, Me.IsCriticalUpdateOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsCriticalUpdateOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsCriticalUpdateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsCriticalUpdateCompleted(Me, New IsCriticalUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has no return value, yet Invoke still waits for the service's response, so faults and
        ''' timeouts surface as exceptions from this call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Subcribe", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Subcribe(ByVal Email As String)
            ' The results array is ignored because the operation returns nothing.
            Me.Invoke("Subcribe", New Object() {Email})
        End Sub
        
        Public Overloads Sub SubcribeAsync(ByVal Email As String)
            Me.SubcribeAsync(Email, Nothing)
        End Sub
        
        ''' <summary>
        ''' Finishes through SubcribeCompleted, whose handler gets plain AsyncCompletedEventArgs,
        ''' since there is no result to unwrap.
        ''' </summary>
        Public Overloads Sub SubcribeAsync(ByVal Email As String, ByVal userState As Object)
            If (Me.SubcribeOperationCompleted Is Nothing) Then
                Me.SubcribeOperationCompleted = AddressOf Me.OnSubcribeOperationCompleted
            End If
            Me.InvokeAsync("Subcribe", New Object() {Email}, Me.SubcribeOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubcribeOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubcribeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds base AsyncCompletedEventArgs from Error, Cancelled and UserState only;
                ' the Results array is dropped because it carries no value for this operation.
                RaiseEvent SubcribeCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes five strings, sent in the order the method declares them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TellFriend", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TellFriend(ByVal YourName As String, ByVal YourEmail As String, ByVal Friendname As String, ByVal FriendEmail As String, ByVal content As String) As String
            ' The order of the array must match the parameter list in the signature above, because
            ' each array slot is serialized as the parameter in the same position; swapping two
            ' entries sends each value under the other's element name.
            Dim results() As Object = Me.Invoke("TellFriend", New Object() {YourName, YourEmail, Friendname, FriendEmail, content})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TellFriendAsync(ByVal YourName As String, ByVal YourEmail As String, ByVal Friendname As String, ByVal FriendEmail As String, ByVal content As String)
            Me.TellFriendAsync(YourName, YourEmail, Friendname, FriendEmail, content, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the same five-element array as TellFriend; the string reply is read from
        ''' TellFriendCompletedEventArgs.Result.
        ''' </summary>
        Public Overloads Sub TellFriendAsync(ByVal YourName As String, ByVal YourEmail As String, ByVal Friendname As String, ByVal FriendEmail As String, ByVal content As String, ByVal userState As Object)
            If (Me.TellFriendOperationCompleted Is Nothing) Then
                Me.TellFriendOperationCompleted = AddressOf Me.OnTellFriendOperationCompleted
            End If
            Me.InvokeAsync("TellFriend", New Object() {YourName, YourEmail, Friendname, FriendEmail, content}, Me.TellFriendOperationCompleted, userState)
        End Sub
        
        Private Sub OnTellFriendOperationCompleted(ByVal arg As Object)
            ' Skips the typed wrapper while no handler is subscribed to TellFriendCompleted.
            If (Not (Me.TellFriendCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TellFriendCompleted(Me, New TellFriendCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertTellFriendRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertTellFriendRecord(ByVal Message As String, ByVal fromemail As String, ByVal toemail As String) As String
            ' Three strings in the order Message, fromemail, toemail; the reply is taken from
            ' element 0 as a string.
            Dim results() As Object = Me.Invoke("InsertTellFriendRecord", New Object() {Message, fromemail, toemail})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub InsertTellFriendRecordAsync(ByVal Message As String, ByVal fromemail As String, ByVal toemail As String)
            Me.InsertTellFriendRecordAsync(Message, fromemail, toemail, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of InsertTellFriendRecord with the same argument order.
        ''' </summary>
        Public Overloads Sub InsertTellFriendRecordAsync(ByVal Message As String, ByVal fromemail As String, ByVal toemail As String, ByVal userState As Object)
            If (Me.InsertTellFriendRecordOperationCompleted Is Nothing) Then
                Me.InsertTellFriendRecordOperationCompleted = AddressOf Me.OnInsertTellFriendRecordOperationCompleted
            End If
            Me.InvokeAsync("InsertTellFriendRecord", New Object() {Message, fromemail, toemail}, Me.InsertTellFriendRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertTellFriendRecordOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertTellFriendRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertTellFriendRecordCompleted(Me, New InsertTellFriendRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Mixes types: Edition is sent as an integer and RegTime as a date-time, both serialized
        ''' as their XML schema types rather than as strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertRegCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertRegCode(ByVal RegCode As String, ByVal VersionNo As String, ByVal Edition As Integer, ByVal RegTime As Date) As String
            ' Edition and RegTime are boxed into the Object array; their positions must match the
            ' signature just like the string arguments.
            Dim results() As Object = Me.Invoke("InsertRegCode", New Object() {RegCode, VersionNo, Edition, RegTime})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub InsertRegCodeAsync(ByVal RegCode As String, ByVal VersionNo As String, ByVal Edition As Integer, ByVal RegTime As Date)
            Me.InsertRegCodeAsync(RegCode, VersionNo, Edition, RegTime, Nothing)
        End Sub
        
        ''' <summary>
        ''' The boxed argument array is built anew on each call, so later changes to the caller's
        ''' variables do not affect a request that was already started.
        ''' </summary>
        Public Overloads Sub InsertRegCodeAsync(ByVal RegCode As String, ByVal VersionNo As String, ByVal Edition As Integer, ByVal RegTime As Date, ByVal userState As Object)
            If (Me.InsertRegCodeOperationCompleted Is Nothing) Then
                Me.InsertRegCodeOperationCompleted = AddressOf Me.OnInsertRegCodeOperationCompleted
            End If
            Me.InvokeAsync("InsertRegCode", New Object() {RegCode, VersionNo, Edition, RegTime}, Me.InsertRegCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertRegCodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertRegCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertRegCodeCompleted(Me, New InsertRegCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five numeric inputs, Integer counts and Long sizes, go to the service, and it returns a
        ''' Long computed from them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetScore", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScore(ByVal NumOfDupe As Integer, ByVal SizeOfDupe As Long, ByVal NumOfRecover As Integer, ByVal SizeOfRecover As Long, ByVal NumOfMark As Integer) As Long
            ' Count and size arguments alternate in the array, for example NumOfDupe=3,
            ' SizeOfDupe=1048576, NumOfRecover=1, SizeOfRecover=2048, NumOfMark=0 fill slots 0 to
            ' 4 in that order.
            Dim results() As Object = Me.Invoke("GetScore", New Object() {NumOfDupe, SizeOfDupe, NumOfRecover, SizeOfRecover, NumOfMark})
            ' Unboxes to Long; a server reply of a different numeric type would make this cast
            ' fail instead of widening.
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub GetScoreAsync(ByVal NumOfDupe As Integer, ByVal SizeOfDupe As Long, ByVal NumOfRecover As Integer, ByVal SizeOfRecover As Long, ByVal NumOfMark As Integer)
            Me.GetScoreAsync(NumOfDupe, SizeOfDupe, NumOfRecover, SizeOfRecover, NumOfMark, Nothing)
        End Sub
        
        ''' <summary>
        ''' The computed score later appears as GetScoreCompletedEventArgs.Result, as a Long.
        ''' </summary>
        Public Overloads Sub GetScoreAsync(ByVal NumOfDupe As Integer, ByVal SizeOfDupe As Long, ByVal NumOfRecover As Integer, ByVal SizeOfRecover As Long, ByVal NumOfMark As Integer, ByVal userState As Object)
            If (Me.GetScoreOperationCompleted Is Nothing) Then
                Me.GetScoreOperationCompleted = AddressOf Me.OnGetScoreOperationCompleted
            End If
            Me.InvokeAsync("GetScore", New Object() {NumOfDupe, SizeOfDupe, NumOfRecover, SizeOfRecover, NumOfMark}, Me.GetScoreOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetScoreOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetScoreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetScoreCompleted(Me, New GetScoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the same five statistics as GetScore plus RegCode, Name and email, eight values in
        ''' all, and gets a Boolean back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SubmitScore", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubmitScore(ByVal NumOfDupe As Integer, ByVal SizeOfDupe As Long, ByVal NumOfRecover As Integer, ByVal SizeOfRecover As Long, ByVal NumOfMark As Integer, ByVal RegCode As String, ByVal Name As String, ByVal email As String) As Boolean
            ' The five numeric values take slots 0 to 4, followed by RegCode, Name and email in
            ' slots 5 to 7.
            Dim results() As Object = Me.Invoke("SubmitScore", New Object() {NumOfDupe, SizeOfDupe, NumOfRecover, SizeOfRecover, NumOfMark, RegCode, Name, email})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SubmitScoreAsync(ByVal NumOfDupe As Integer, ByVal SizeOfDupe As Long, ByVal NumOfRecover As Integer, ByVal SizeOfRecover As Long, ByVal NumOfMark As Integer, ByVal RegCode As String, ByVal Name As String, ByVal email As String)
            Me.SubmitScoreAsync(NumOfDupe, SizeOfDupe, NumOfRecover, SizeOfRecover, NumOfMark, RegCode, Name, email, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of SubmitScore; the Boolean reply is read from
        ''' SubmitScoreCompletedEventArgs.Result.
        ''' </summary>
        Public Overloads Sub SubmitScoreAsync(ByVal NumOfDupe As Integer, ByVal SizeOfDupe As Long, ByVal NumOfRecover As Integer, ByVal SizeOfRecover As Long, ByVal NumOfMark As Integer, ByVal RegCode As String, ByVal Name As String, ByVal email As String, ByVal userState As Object)
            If (Me.SubmitScoreOperationCompleted Is Nothing) Then
                Me.SubmitScoreOperationCompleted = AddressOf Me.OnSubmitScoreOperationCompleted
            End If
            Me.InvokeAsync("SubmitScore", New Object() {NumOfDupe, SizeOfDupe, NumOfRecover, SizeOfRecover, NumOfMark, RegCode, Name, email}, Me.SubmitScoreOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubmitScoreOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubmitScoreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SubmitScoreCompleted(Me, New SubmitScoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single precomputed Long score instead of the separate statistics, together with
        ''' RegCode, Name and email.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SubmitScore2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubmitScore2(ByVal score As Long, ByVal RegCode As String, ByVal Name As String, ByVal email As String) As Boolean
            ' The score fills slot 0 and the three strings fill slots 1 to 3.
            Dim results() As Object = Me.Invoke("SubmitScore2", New Object() {score, RegCode, Name, email})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SubmitScore2Async(ByVal score As Long, ByVal RegCode As String, ByVal Name As String, ByVal email As String)
            Me.SubmitScore2Async(score, RegCode, Name, email, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of SubmitScore2; it finishes through SubmitScore2Completed.
        ''' </summary>
        Public Overloads Sub SubmitScore2Async(ByVal score As Long, ByVal RegCode As String, ByVal Name As String, ByVal email As String, ByVal userState As Object)
            If (Me.SubmitScore2OperationCompleted Is Nothing) Then
                Me.SubmitScore2OperationCompleted = AddressOf Me.OnSubmitScore2OperationCompleted
            End If
            Me.InvokeAsync("SubmitScore2", New Object() {score, RegCode, Name, email}, Me.SubmitScore2OperationCompleted, userState)
        End Sub
        
        Private Sub OnSubmitScore2OperationCompleted(ByVal arg As Object)
            ' This handler and the others like it all follow one shape: check for subscribers,
            ' cast arg, wrap, raise.
            If (Not (Me.SubmitScore2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SubmitScore2Completed(Me, New SubmitScore2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which finds the pending asynchronous call by the same
        ''' userState object that was passed to an Async overload.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local when its host is localhost, compared without regard to case, and
        ''' its port is 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing, or the empty-string instance itself, counts as not local; this also covers
            ' the constructor's first Url assignment, when no URL is set yet.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The System.Uri constructor throws UriFormatException for relative or malformed text,
            ' so an invalid URL raises here instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    '''<remarks/>
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw array from InvokeCompletedEventArgs.Results; element 0 holds the return value when
        ''' the call succeeded.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly, namely the completion callback in Service,
        ''' creates these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before the array is touched when the call failed or was cancelled, so a
                ' handler that reads Result without checking Error or Cancelled gets an exception
                ' rather than a missing or stale value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub GetVersionNumberCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionNumberCompletedEventArgs)

    '''<remarks/>
    Public Class GetVersionNumberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the reply array for GetVersionNumber, exposed only through Result.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Runs only after the error and cancellation check above, and unboxes element 0 as
                ' a string.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub SubcribeCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    '''<remarks/>
    Public Delegate Sub IsUpdatesCompletedEventHandler(ByVal sender As Object, ByVal e As IsUpdatesCompletedEventArgs)

    '''<remarks/>
    Public Class IsUpdatesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the reply array for IsUpdates; only element 0 is read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Reading Result after a failed or cancelled call throws here, so handlers should
                ' check e.Error and e.Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Boolean answer sent by the service.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub GetUpdateDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetUpdateDetailCompletedEventArgs)

    '''<remarks/>
    Public Class GetUpdateDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for GetUpdateDetail, stored as received and not copied.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as the other Result getters; a string result can still be Nothing if
                ' the service returned none.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub IsCriticalUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As IsCriticalUpdateCompletedEventArgs)

    '''<remarks/>
    Public Class IsCriticalUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for IsCriticalUpdate.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Unboxes element 0 to Boolean; the cast fails if it holds another type.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub TellFriendCompletedEventHandler(ByVal sender As Object, ByVal e As TellFriendCompletedEventArgs)

    '''<remarks/>
    Public Class TellFriendCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for TellFriend.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before the string is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub InsertTellFriendRecordCompletedEventHandler(ByVal sender As Object, ByVal e As InsertTellFriendRecordCompletedEventArgs)

    '''<remarks/>
    Public Class InsertTellFriendRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for InsertTellFriendRecord.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The same error and cancellation check guards the string result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub InsertRegCodeCompletedEventHandler(ByVal sender As Object, ByVal e As InsertRegCodeCompletedEventArgs)

    '''<remarks/>
    Public Class InsertRegCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for InsertRegCode.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a recorded failure of the call before the string result is returned.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub GetScoreCompletedEventHandler(ByVal sender As Object, ByVal e As GetScoreCompletedEventArgs)

    '''<remarks/>
    Public Class GetScoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for GetScore; element 0 holds the boxed Long score.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' Unboxes as Long, matching the return type of the blocking GetScore.
                Return CType(Me.results(0), Long)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub SubmitScoreCompletedEventHandler(ByVal sender As Object, ByVal e As SubmitScoreCompletedEventArgs)

    '''<remarks/>
    Public Class SubmitScoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for SubmitScore.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Raises any error or cancellation recorded for SubmitScore before returning its
                ' Boolean.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub SubmitScore2CompletedEventHandler(ByVal sender As Object, ByVal e As SubmitScore2CompletedEventArgs)

    '''<remarks/>
    Public Class SubmitScore2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for SubmitScore2.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Unboxes element 0 to Boolean, in the same way as the blocking SubmitScore2.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

End Namespace
