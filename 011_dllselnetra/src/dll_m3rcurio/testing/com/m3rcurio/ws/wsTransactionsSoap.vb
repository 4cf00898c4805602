' Same single-operation contract as the production one, but in the testing namespace with its own
' configuration name. Its client is the one built for test endpoints over unsecured HTTP. Option
' Strict On disallows implicit narrowing and late binding here.
Option Explicit On
Option Strict On
Imports System.ServiceModel
Imports System.ServiceModel.Dispatcher
Imports System.ServiceModel.Channels

Namespace dll_m3rcurio.testing.com.m3rcurio.ws

<System.ServiceModel.ServiceContractAttribute(ConfigurationName:="testing.com.m3rcurio.ws.wsTransactionsSoap")> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")> _
Public Interface wsTransactionsSoap

    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/wsTransaction", ReplyAction:="*")> _
    Function wsTransaction(ByVal request As wsTransactionRequest) As wsTransactionResponse
End Interface

End Namespace
