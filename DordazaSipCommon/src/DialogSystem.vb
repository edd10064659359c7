''' <summary>
''' Remotable wrapper that forwards each IDialogSessionControl call unchanged to the worker given to
''' its constructor. It inherits LifetimeControl and adds no logic of its own.
''' </summary>
Public Class DialogSystem
    Inherits LifetimeControl
    Implements IDialogSessionControl


    Public Sub HangUpDialogSession(ByVal LocalKey As Integer) Implements IDialogSessionControl.HangUpDialogSession
        _work.HangUpDialogSession(LocalKey)
    End Sub
    ''' <summary>
    ''' Assigned only by the one-argument constructor. After New() it stays Nothing, and every
    ''' member throws a NullReferenceException.
    ''' </summary>
    Private _work As IDialogSessionControl

    Public Sub New()
    End Sub
    Public Sub New(ByVal work As IDialogSessionControl)
        _work = work
    End Sub
    Public ReadOnly Property DialogsSession() As System.Collections.Generic.IList(Of DialogSessionBaseData) Implements IDialogSessionControl.DialogsSession
        Get
            Return _work.DialogsSession
        End Get
    End Property

    Public Function GetDialogSessionData(ByVal LocalKey As Integer) As DialogSessionBaseData Implements IDialogSessionControl.GetDialogSessionData
        Return _work.GetDialogSessionData(LocalKey)
    End Function

    Public Sub RemoveDialogSession(ByVal LocalKey As Integer) Implements IDialogSessionControl.RemoveDialogSession
        _work.RemoveDialogSession(LocalKey)
    End Sub
End Class
