
' The generated-proxy parts of wsTransactionsSoap that the code calls (the service's own proxy is not
' in the sources): the messages, their bodies, the channel and the client, as svcutil writes them.
Namespace dll_m3rcurio.com.m3rcurio.ws

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class wsTransactionRequest

        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTransaction", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As dll_m3rcurio.com.m3rcurio.ws.wsTransactionRequestBody

        ''' <summary>
        ''' Leaves Body as Nothing, so a caller must assign it before sending, as wsTransaction
        ''' below does.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As dll_m3rcurio.com.m3rcurio.ws.wsTransactionRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class wsTransactionRequestBody

        ''' <summary>
        ''' EmitDefaultValue false means a Nothing xmlVenta is left out of the message instead of
        ''' being sent as an empty or nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public xmlVenta As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal xmlVenta As String)
            MyBase.New
            Me.xmlVenta = xmlVenta
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class wsTransactionResponse

        ''' <summary>
        ''' The reply is read from a body element named wsTransactionResponse, and its child fields
        ''' are mapped through wsTransactionResponseBody.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTransactionResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As dll_m3rcurio.com.m3rcurio.ws.wsTransactionResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As dll_m3rcurio.com.m3rcurio.ws.wsTransactionResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class wsTransactionResponseBody

        ''' <summary>
        ''' Because default values are not emitted, a reply without this element deserializes with
        ''' wsTransactionResult left as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public wsTransactionResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal wsTransactionResult As String)
            MyBase.New
            Me.wsTransactionResult = wsTransactionResult
        End Sub
    End Class

    ''' <summary>
    ''' Joins the service contract with IClientChannel, so one channel object can both make the call
    ''' and be opened, closed or aborted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface wsTransactionsSoapChannel
        Inherits dll_m3rcurio.com.m3rcurio.ws.wsTransactionsSoap, System.ServiceModel.IClientChannel
    End Interface

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Partial Public Class wsTransactionsSoapClient
        Inherits System.ServiceModel.ClientBase(Of dll_m3rcurio.com.m3rcurio.ws.wsTransactionsSoap)
        Implements dll_m3rcurio.com.m3rcurio.ws.wsTransactionsSoap

        ''' <summary>
        ''' The binding and endpoint address both come from the caller, so no configuration section
        ''' is needed to build this client.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' EditorBrowsable Advanced hides this message-level form from IntelliSense, and it is
        ''' reached only through the wsTransactionsSoap interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function wsTransactionsSoap_wsTransaction(ByVal request As dll_m3rcurio.com.m3rcurio.ws.wsTransactionRequest) As dll_m3rcurio.com.m3rcurio.ws.wsTransactionResponse Implements dll_m3rcurio.com.m3rcurio.ws.wsTransactionsSoap.wsTransaction
            ' ClientBase creates the channel on first use of Channel, and any communication or
            ' fault exception from the call passes straight to the caller.
            Return MyBase.Channel.wsTransaction(request)
        End Function

        Public Function wsTransaction(ByVal xmlVenta As String) As String
            ' The message is built in two steps: an empty request, then a fresh body that holds
            ' the XML string.
            Dim inValue As dll_m3rcurio.com.m3rcurio.ws.wsTransactionRequest = New dll_m3rcurio.com.m3rcurio.ws.wsTransactionRequest()
            inValue.Body = New dll_m3rcurio.com.m3rcurio.ws.wsTransactionRequestBody()
            inValue.Body.xmlVenta = xmlVenta
            ' The cast is needed because the class exposes the message-level operation only as an
            ' interface member, not under its own name.
            Dim retVal As dll_m3rcurio.com.m3rcurio.ws.wsTransactionResponse = CType(Me,dll_m3rcurio.com.m3rcurio.ws.wsTransactionsSoap).wsTransaction(inValue)
            ' If the reply has no body, retVal.Body is Nothing and this line throws
            ' NullReferenceException. With a body but no result element, Nothing is returned.
            Return retVal.Body.wsTransactionResult
        End Function
    End Class
End Namespace
