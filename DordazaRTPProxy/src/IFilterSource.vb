Imports System.Net

''' <summary>
''' Implementers judge each packet source by its endpoint.
''' </summary>
Public Interface IFilterSource
    ''' <summary>
    ''' The check receives only the sender's endpoint, never packet contents, so any decision can
    ''' rest on address and port alone.
    ''' </summary>
    Function IsFilterPassed(ByVal ep As IPEndPoint) As Boolean

    Event ReceiveFirstPackage(ByVal sender As Object, ByVal ep As IPEndPoint)
End Interface

Public Interface ITransmitSource


    ReadOnly Property CanTransmit() As Boolean

    ReadOnly Property RtpIPEndPoint() As IPEndPoint

    ReadOnly Property SourceIPEndPoint() As IPEndPoint
End Interface

''' <summary>
''' Adds no members of its own. An implementer must supply the filter check, the first-package event
''' and all three transmit properties together.
''' </summary>
Public Interface IMediaFilter
    Inherits IFilterSource, ITransmitSource
End Interface
