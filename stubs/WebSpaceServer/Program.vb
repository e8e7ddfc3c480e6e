Imports System.Configuration
Imports System.ServiceModel.Configuration

' Stand-in back end, not the real service: one process that hosts the webspace service and the
' file transfer service at the addresses that src/app.config gives the library.
Module Program
    Sub Main()
        Dim settings = CType(ConfigurationManager.GetSection("applicationSettings/PelnoNo.My.MySettings"), ClientSettingsSection)
        Dim webspaceUrl = settings.Settings.Get("PelnoNo_JALRARENWebSpaceData_JALRARENWebspaceFunctions").Value.ValueXml.InnerText
        Dim webspace As New ServiceHost(GetType(WebspaceService))
        webspace.AddServiceEndpoint(GetType(IWebspace), New BasicHttpBinding() With {.MaxReceivedMessageSize = Integer.MaxValue, .ReaderQuotas = Xml.XmlDictionaryReaderQuotas.Max}, webspaceUrl)
        webspace.Description.Behaviors.Add(New SoapFaults())
        webspace.Open()

        Dim endpoint = CType(ConfigurationManager.GetSection("system.serviceModel/client"), ClientSection).Endpoints(0)
        Dim transfer As New ServiceHost(GetType(FileTransferService))
        transfer.AddServiceEndpoint(GetType(ICDXWebSpaceFileTransfer), New BasicHttpBinding(endpoint.BindingConfiguration), endpoint.Address)
        transfer.Description.Behaviors.Add(New SoapFaults())
        transfer.Open()

        Console.WriteLine("ready: " & webspaceUrl & " and " & endpoint.Address.ToString())
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
