''' <summary>
''' Serializable pair of a site Guid and a site name.
''' </summary>
<Serializable()> _
Public Class SiteData
    Public SiteId As Guid
    Public SiteName As String
End Class
