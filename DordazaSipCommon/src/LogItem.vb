''' <summary>
''' Shape of a log entry: user, IP address, time, message, success flag, and result code and text.
''' Each accessor has an empty body, so getters return Nothing, False or 0 and assigned values are
''' not kept.
''' </summary>
Public Class LogItem
	Public Sub New()
	End Sub

	Public Property UserName() As String
		Get
		End Get
		Set(ByVal value As String)
		End Set
	End Property
	Public Property IPAddress() As String
		Get
		End Get
		Set(ByVal value As String)
		End Set
	End Property
	Public Property CreateDateTime() As Date
		Get
		End Get
		Set(ByVal value As Date)
		End Set
	End Property
	Public Property Message() As String
		Get
		End Get
		Set(ByVal value As String)
		End Set
	End Property
	Public Property IsSucceed() As Boolean
		Get
		End Get
		Set(ByVal value As Boolean)
		End Set
	End Property
	Public Property ResultCode() As Integer
		Get
		End Get
		Set(ByVal value As Integer)
		End Set
	End Property
	Public Property ResultMessage() As String
		Get
		End Get
		Set(ByVal value As String)
		End Set
	End Property
End Class
