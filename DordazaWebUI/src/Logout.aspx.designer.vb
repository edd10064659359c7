Option Strict On
Option Explicit On


Partial Public Class Logout
End Class
