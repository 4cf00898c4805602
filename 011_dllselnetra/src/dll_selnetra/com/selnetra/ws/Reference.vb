' Declares the SOAP message shapes for one wsTransaction call. The request carries a single XML
' string in xmlVenta, and the reply carries a single string in wsTransactionResult. Each message
' contract is unwrapped, so its one body member supplies the outer body element, wsTransaction or
' wsTransactionResponse. That element's content is a data contract serialised in the XML namespace
' named in the attributes.
Option Strict On
Option Explicit On

Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace dll_selnetra.com.selnetra.ws
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class wsTransactionRequest
        
        ''' <summary>
        ''' Order 0 makes this the first and only body part of the request message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTransaction", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As dll_selnetra.com.selnetra.ws.wsTransactionRequestBody
        
        ''' <summary>
        ''' The parameterless constructor leaves Body as Nothing, for the caller or the serialiser
        ''' to fill.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As dll_selnetra.com.selnetra.ws.wsTransactionRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class wsTransactionRequestBody
        
        ''' <summary>
        ''' EmitDefaultValue False leaves the element out of the XML when xmlVenta is Nothing,
        ''' instead of sending it as nil.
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class wsTransactionResponse
        
        ''' <summary>
        ''' As on the request, this single body member is the whole content of the reply's SOAP
        ''' body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTransactionResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As dll_selnetra.com.selnetra.ws.wsTransactionResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As dll_selnetra.com.selnetra.ws.wsTransactionResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class wsTransactionResponseBody
        
        ''' <summary>
        ''' This field is likewise left out of the XML when it is Nothing. On reading, an absent
        ''' element leaves it Nothing.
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
End Namespace
