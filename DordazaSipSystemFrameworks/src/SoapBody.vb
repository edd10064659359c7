''' <summary>
''' Builds a SOAP 1.1 envelope in memory: the constructor makes the XML declaration, an s:Envelope
''' carrying s:encodingStyle, and an empty s:Body. CreateBodyEletement appends elements to that
''' body. GetXmlDoc returns the same live document, so elements filled in after it is fetched still
''' appear in it.
''' </summary>
Public Class SoapBody

    Dim _xmldoc As Xml.XmlDocument
    Dim _body As Xml.XmlElement
    Dim _xmlbodyClientXmlEletement As Xml.XmlElement

    Sub New()

        Dim document As New Xml.XmlDocument()
        document.AppendChild(document.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Dim envelope As Xml.XmlNode = document.CreateElement("s", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/")
        Dim encodingStyle As Xml.XmlAttribute = document.CreateAttribute("s", "encodingStyle", "http://schemas.xmlsoap.org/soap/envelope/")
        encodingStyle.Value = "http://schemas.xmlsoap.org/soap/encoding/"
        envelope.Attributes.Append(encodingStyle)
        document.AppendChild(envelope)

        Dim bodyElement As Xml.XmlElement = document.CreateElement("s", "Body", "http://schemas.xmlsoap.org/soap/envelope/")
        envelope.AppendChild(bodyElement)

        Me._body = bodyElement
        Me._xmldoc = document
    End Sub

    Public Function CreateBodyEletement(ByVal prefix As String, ByVal name As String, ByVal namespaceURI As String) As Xml.XmlElement
        ' Each call adds another child to Body; the field keeps only the latest one.
        Me._xmlbodyClientXmlEletement = Me._xmldoc.CreateElement(prefix, name, namespaceURI)
        Me._body.AppendChild(Me._xmlbodyClientXmlEletement)

        Return Me._xmlbodyClientXmlEletement
    End Function

    Public Function GetXmlDoc() As Xml.XmlDocument
        Return Me._xmldoc
    End Function
End Class
