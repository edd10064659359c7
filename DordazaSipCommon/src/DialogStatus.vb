''' <summary>
''' Serializable dialog states from Initialize to Terminated; Connected is an alias that shares
''' Confirmed's value of 2.
''' </summary>
<Serializable()> _
Public Enum DialogStatus

    Initialize

    Early

    Confirmed

    Terminated

    Connected = Confirmed

End Enum
