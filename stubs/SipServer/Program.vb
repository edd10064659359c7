' Stand-in for the SIP server (not in this code base): publishes the SipCommon fronts over the
' Remoting channel of its .config, each wrapping the implementation here, until end of standard
' input or Ctrl+C.
Imports System.Configuration
Imports System.Runtime.Remoting
Imports Dordaza.Sip.Common

Module Program
    Sub Main()
        RemotingConfiguration.Configure(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, False)
        Dim store As Store = Store.Load(ConfigurationManager.AppSettings("DataFile"))
        Dim cdr As New UserCdrControl(store)
        Dim fronts As New Dictionary(Of String, MarshalByRefObject) From {
            {"UserSystem", New UserSystem(New UserControl(store))},
            {"UserGroupSystem", New UserGroupSystem(New UserGroupControl(store))},
            {"BankSystem", New BankSystem(New BankControl(store))},
            {"AccountPolicySystem", New AccountPolicySystem(New AccountPolicyControl(store))},
            {"PstnGeneralRateSystem", New PstnGeneralRateSystem(New PstnGeneralRateControl(store))},
            {"RoutingSystem", New RoutingSystem(New RoutingControl(store))},
            {"IncomingDomainSystem", New IncomingDomainSystem(New IncomingServerControl(store))},
            {"LocationSystem", New LocationSystem(New LocationControl(store))},
            {"DialogSystem", New DialogSystem(New DialogControl(store))},
            {"UserCdrSystem", New UserCdrSystem(cdr)},
            {"CdrSystem", New CdrSystem(cdr)},
            {"MessageSystem", New MessageSystem(New MessageControl(store))},
            {"WorkerProcessControl", New WorkerProcessControl(New WorkerControl(store))},
            {"ProvisoInfoSystem", New ProvisoInfoSystem(New ProvisoControl())}}
        Dim factory As New ExternIPFactoryServiceSystemFactory()
        factory.SetInstance(New ExternIPFactoryControl(store))
        fronts.Add("ExternIPFactoryServiceSystemFactory", factory)
        Dim dynamicFactory As New DynamicExternIPSystemFactory()
        dynamicFactory.SetInstance(New DynamicExternIPControl(store))
        fronts.Add("DynamicExternIPSystemFactory", dynamicFactory)
        Dim staticFactory As New StaticExternalIPSystemFactory()
        staticFactory.SetInstance(New StaticExternIPControl(store))
        fronts.Add("StaticExternalIPSystemFactory", staticFactory)
        Dim upnpFactory As New UPnPExternalIPSystemFactory()
        upnpFactory.SetInstance(New UPnPExternIPControl(store))
        fronts.Add("UPnPExternalIPSystemFactory", upnpFactory)
        For Each front As KeyValuePair(Of String, MarshalByRefObject) In fronts
            RemotingServices.Marshal(front.Value, front.Key)
        Next
        Console.WriteLine("SIP server stand-in ready")
        Console.In.ReadToEnd()
    End Sub
End Module
