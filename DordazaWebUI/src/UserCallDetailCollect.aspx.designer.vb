Option Strict On
Option Explicit On


Partial Public Class UserCallDetailCollect
End Class
