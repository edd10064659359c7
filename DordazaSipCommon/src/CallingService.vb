''' <summary>
''' Classifies a CallingSession as a SIP domain call, a domestic PSTN call, an international PSTN
''' call or unknown. It uses the calling types of the two ends and the leading digits of the
''' relevant public id. The prefixes default to "00" for international and "0" for domestic, and the
''' constructor then overrides them from My.Settings when those settings can be read. GetServiceType
''' tries SIP domain first, then domestic, then international, and returns the first match.
''' </summary>
<System.Serializable()> _
Public Class CallingService
    '国际长途前缀号码
    Private Const _PSTNInternationalPrefixDefault As String = "00"
    '国内长途前缀号码
    Private Const _PSTNDomesticPrefixDefault As String = "0"

    Private _PSTNInternationalPrefix As String = _PSTNInternationalPrefixDefault

    Public Property PSTNInternationalPrefix() As String
        Get
            Return _PSTNInternationalPrefix
        End Get
        Set(ByVal value As String)
            _PSTNInternationalPrefix = value
        End Set
    End Property

    Private _PSTNDomesticPrefix As String = _PSTNDomesticPrefixDefault

    Public Property PSTNDomesticPrefix() As String
        Get
            Return _PSTNDomesticPrefix
        End Get
        Set(ByVal value As String)
            _PSTNDomesticPrefix = value
        End Set
    End Property


    ''' <summary>
    ''' Each setting is read in its own Try, so a failure on one keeps that prefix's default while
    ''' the other can still load. Errors are logged, not raised.
    ''' </summary>
    Public Sub New()
        _PSTNInternationalPrefix = _PSTNInternationalPrefixDefault
        _PSTNDomesticPrefix = _PSTNDomesticPrefixDefault

        Try
            _PSTNInternationalPrefix = My.Settings.PSTNInternationalPrefix
        Catch ex As Exception
            Dordaza.Sip.SystemFrameworks.Log.LogError(ex)
        End Try
        Try
            _PSTNDomesticPrefix = My.Settings.PSTNDomesticPrefix
        Catch ex As Exception
            Dordaza.Sip.SystemFrameworks.Log.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Example with the default prefixes: a SIP user calling an outbound-domain number "0105551234"
    ''' gives DomesticPSTN. "00441234" gives InternationalPSTN. "5551234" matches neither check and
    ''' gives Unknown.
    ''' </summary>
    Public Function GetServiceType(ByVal session As CallingSession) As CallingServiceType
        If IsSipDomain(session) Then
            Return CallingServiceType.SipDomain
        End If

        If IsLocalPSTN(session) Then
            Return CallingServiceType.DomesticPSTN
        End If

        If IsInternationalPSTN(session) Then
            Return CallingServiceType.InternationalPSTN
        End If

        Return CallingServiceType.Unknown
    End Function

    ''' <summary>
    ''' Only two directions count: a SIP user dialling out, where the called number is checked, and
    ''' an inbound call to a SIP user, where the caller number is checked. Caller and Called must be
    ''' set; a PublicId is read only for these two directions.
    ''' </summary>
    Private Function IsLocalPSTN(ByVal session As CallingSession) As Boolean
        'Caller sip call a number 
        If session.Caller.CallingType = CallingType.SipUser AndAlso session.Called.CallingType = CallingType.OutboundDomain _
            AndAlso StartsWithDomesticPrefix(session.Called.PublicId) Then
            Return True
        End If
        'Caller call sip
        If session.Caller.CallingType = CallingType.InboundDomain AndAlso session.Called.CallingType = CallingType.SipUser _
            AndAlso StartsWithDomesticPrefix(session.Caller.PublicId) Then
            Return True
        End If
        Return False
    End Function

    Private Function IsInternationalPSTN(ByVal session As CallingSession) As Boolean
        'Caller sip call a number 
        If session.Caller.CallingType = CallingType.SipUser AndAlso session.Called.CallingType = CallingType.OutboundDomain _
            AndAlso StartsWithInternationalPrefix(session.Called.PublicId) Then
            Return True
        End If
        'Caller call sip
        If session.Caller.CallingType = CallingType.InboundDomain AndAlso session.Called.CallingType = CallingType.SipUser _
            AndAlso StartsWithInternationalPrefix(session.Caller.PublicId) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Any exception while reading Caller or Called is swallowed, and the session then counts as
    ''' not a SIP domain call.
    ''' </summary>
    Private Function IsSipDomain(ByVal session As CallingSession) As Boolean
        Dim reval As Boolean = False
        Try
            If session.Caller.CallingType = CallingType.SipUser And session.Called.CallingType = CallingType.SipUser Then
                reval = True
            Else
                reval = False
            End If

        Catch

        End Try

        Return reval
    End Function

    ''' <summary>
    ''' With the defaults, the domestic prefix "0" is also the start of the international prefix
    ''' "00". Numbers starting with the international prefix are therefore excluded here, which
    ''' keeps the domestic and international classes disjoint.
    ''' </summary>
    Private Function StartsWithDomesticPrefix(ByVal callNumber As String) As Boolean
        If callNumber.StartsWith(_PSTNDomesticPrefix) And Not StartsWithInternationalPrefix(callNumber) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' An empty prefix would match every number, because StartsWith returns True for an empty
    ''' string.
    ''' </summary>
    Private Function StartsWithInternationalPrefix(ByVal callNumber As String) As Boolean

        Return callNumber.StartsWith(_PSTNInternationalPrefix)
    End Function
End Class
