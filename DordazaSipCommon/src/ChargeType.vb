''' <summary>
''' Two-valued enum naming a charge or a refund; Charge is 0 and Refund is 1.
''' </summary>
Public Enum ChargeType

    Charge

    Refund

End Enum
