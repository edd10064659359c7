' Defines System.Configuration types for two config sections. One lists RTP servers by name, and
' the other lists NAT routes keyed by an integer Id, each with a destination, netmask and
' interface. Each section exposes a ConfigurationElementCollection. While reading, the collection
' builds entries through CreateNewElement and identifies each one by the value GetElementKey
' returns. With no ConfigurationCollection attribute, entries use the default add element name.
Imports System.Configuration

Public Class RtpDispenserConfigurationSection
    Inherits ConfigurationSection

    <ConfigurationProperty("RtpServers")> _
    Public ReadOnly Property RtpServers() As RtpServerElementCollection
        Get
            Return DirectCast(Me("RtpServers"), RtpServerElementCollection)
        End Get
    End Property

End Class

Public Class RtpServerElement
    Inherits ConfigurationElement

    ''' <summary>
    ''' IsKey makes name the collection key, and IsRequired makes loading fail when it is absent.
    ''' The setter stores nothing, so the value comes only from the loaded configuration.
    ''' </summary>
    <ConfigurationProperty("name", IsKey:=True, IsRequired:=True)> _
    Public Property Name() As String
        Get
            Return CStr(Me("name"))
        End Get
        Set(value As String)
        End Set
    End Property
End Class

Public Class RtpServerElementCollection
    Inherits ConfigurationElementCollection

    Protected Overrides Function CreateNewElement() As ConfigurationElement
        Return New RtpServerElement()
    End Function

    Protected Overrides Function GetElementKey(element As ConfigurationElement) As Object
        Return DirectCast(element, RtpServerElement).Name
    End Function
End Class


Public Class NatRoutingElement
    Inherits ConfigurationElement

    <ConfigurationProperty("Id", IsKey:=True, IsRequired:=True)> _
    Public Property Id() As Integer
        Get
            ' CInt converts the stored value, which the base indexer already holds as an Integer
            ' because of the property's declared type.
            Return CInt(Me("Id"))
        End Get
        Set(value As Integer)
            Me("Id") = value
        End Set
    End Property

    <ConfigurationProperty("NetworkDestination", IsRequired:=True)> _
    Public Property NetworkDestination() As String
        Get
            Return CStr(Me("NetworkDestination"))
        End Get
        Set(value As String)
            Me("NetworkDestination") = value
        End Set
    End Property

    <ConfigurationProperty("Netmask", IsRequired:=True)> _
    Public Property Netmask() As String
        Get
            Return CStr(Me("Netmask"))
        End Get
        Set(value As String)
            Me("Netmask") = value
        End Set
    End Property

    <ConfigurationProperty("Interface", IsRequired:=True)> _
    Public Property [Interface]() As String
        Get
            Return CStr(Me("Interface"))
        End Get
        Set(value As String)
            Me("Interface") = value
        End Set
    End Property
End Class


Public Class NatRoutingElementCollection
    Inherits ConfigurationElementCollection

    Protected Overrides Function CreateNewElement() As ConfigurationElement
        Return New NatRoutingElement()
    End Function

    Protected Overrides Function GetElementKey(element As ConfigurationElement) As Object
        ' Keys by the Integer Id, so two entries with the same Id count as the same entry.
        Return CType(element, NatRoutingElement).Id
    End Function
End Class

Public Class NatRoutingsConfigurationSection
    Inherits ConfigurationSection

    <ConfigurationProperty("NatRoutings")> _
    Public ReadOnly Property NatRoutings() As NatRoutingElementCollection
        Get
            Return DirectCast(Me("NatRoutings"), NatRoutingElementCollection)
        End Get
    End Property
End Class
