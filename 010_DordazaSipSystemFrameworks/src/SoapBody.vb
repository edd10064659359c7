Public Class SoapBody

    Dim _xmldoc As Xml.XmlDocument
    Dim _body As Xml.XmlElement
    Dim _xmlbodyClientXmlEletement As Xml.XmlElement

    Sub New()

        Dim _s As New Xml.XmlDocument()
        _s.AppendChild(_s.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Dim _sEnvelope As Xml.XmlNode = _s.CreateElement("s", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/")
        Dim _s_encodingStyle As Xml.XmlAttribute = _s.CreateAttribute("s", "encodingStyle", "http://schemas.xmlsoap.org/soap/envelope/")
        _s_encodingStyle.Value = "http://schemas.xmlsoap.org/soap/encoding/"
        _sEnvelope.Attributes.Append(_s_encodingStyle)
        _s.AppendChild(_sEnvelope)

        Dim bodyElement As Xml.XmlElement = _s.CreateElement("s", "Body", "http://schemas.xmlsoap.org/soap/envelope/")
        _sEnvelope.AppendChild(bodyElement)

        Me._body = bodyElement
        Me._xmldoc = _s
    End Sub

    Public Function CreateBodyEletement(ByVal prefix As String, ByVal name As String, ByVal namespaceURI As String) As Xml.XmlElement
        Me._xmlbodyClientXmlEletement = Me._xmldoc.CreateElement(prefix, name, namespaceURI)
        Me._body.AppendChild(Me._xmlbodyClientXmlEletement)

        Return Me._xmlbodyClientXmlEletement
    End Function

    Public Function GetXmlDoc() As Xml.XmlDocument
        Return Me._xmldoc
    End Function
End Class
