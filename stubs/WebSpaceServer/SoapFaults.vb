Imports System.Collections.ObjectModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Dispatcher

' Stand-in back end, not the real service: answers a call that throws with a plain SOAP fault that
' carries the exception's message, as an ASMX service does. Mono's own fault carries neither the
' message nor headers that the ASMX client understands.
Public Class SoapFaults
    Implements IServiceBehavior, IErrorHandler

    Public Sub ProvideFault(ByVal [error] As Exception, ByVal version As MessageVersion, ByRef fault As Message) Implements IErrorHandler.ProvideFault
        fault = Message.CreateMessage(version, MessageFault.CreateFault(New FaultCode("Client", "http://schemas.xmlsoap.org/soap/envelope/"), [error].Message), CStr(Nothing))
    End Sub

    Public Function HandleError(ByVal [error] As Exception) As Boolean Implements IErrorHandler.HandleError
        Return True
    End Function

    Public Sub ApplyDispatchBehavior(ByVal description As ServiceDescription, ByVal host As ServiceHostBase) Implements IServiceBehavior.ApplyDispatchBehavior
        For Each dispatcher As ChannelDispatcher In host.ChannelDispatchers
            dispatcher.ErrorHandlers.Add(Me)
        Next
    End Sub

    Public Sub AddBindingParameters(ByVal description As ServiceDescription, ByVal host As ServiceHostBase, ByVal endpoints As Collection(Of ServiceEndpoint), ByVal parameters As BindingParameterCollection) Implements IServiceBehavior.AddBindingParameters
    End Sub

    Public Sub Validate(ByVal description As ServiceDescription, ByVal host As ServiceHostBase) Implements IServiceBehavior.Validate
    End Sub
End Class
