''' <summary>
''' Serializable product editions numbered 1 to 7, leaving 0 unnamed.
''' </summary>
<Serializable()> _
Public Enum VersionType
    Express = 1
    Evaluation = 2
    Standard = 3
    Advanced = 4
    Economic = 5
    Professional = 6
    Ultimate = 7
End Enum
