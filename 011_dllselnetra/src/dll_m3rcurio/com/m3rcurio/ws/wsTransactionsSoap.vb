' WCF service contract for the client built for production endpoints: a single request/reply
' operation, wsTransaction, sent with a fixed SOAP action.
Imports System.ServiceModel
Imports System.ServiceModel.Dispatcher
Imports System.ServiceModel.Channels


Namespace dll_m3rcurio.com.m3rcurio.ws
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")> _
<System.ServiceModel.ServiceContractAttribute(ConfigurationName:="com.m3rcurio.ws.wsTransactionsSoap")> _
Public Interface wsTransactionsSoap
    
    ''' <summary>
    ''' ReplyAction "*" lets the client accept a reply carrying any action header.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/wsTransaction", ReplyAction:="*")> _
    Function wsTransaction(ByVal request As wsTransactionRequest) As wsTransactionResponse
End Interface

End Namespace
