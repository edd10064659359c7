''' <summary>
''' Exposes the LastCDRs data set of the ICdrControl worker given to the constructor, fetched from
''' the worker on each read, on top of the LifetimeControl base.
''' </summary>
Public Class CdrSystem
    Inherits LifetimeControl

    Implements ICdrControl

    Dim _work As ICdrControl

    Public Sub New()
    End Sub


    Public Sub New(ByVal work As ICdrControl)
        _work = work
    End Sub

    Public ReadOnly Property LastCDRs() As System.Data.DataSet Implements ICdrControl.LastCDRs
        Get
            Return _work.LastCDRs
        End Get
    End Property

End Class
