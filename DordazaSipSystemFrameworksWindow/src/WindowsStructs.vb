Imports System.Runtime.InteropServices

''' <summary>
''' The string is stored inline at a fixed 16 characters, so the marshalled size never varies.
''' </summary>
Public Structure IP_ADDRESS_STRING
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=16)> _
    Public Address As String

End Structure

''' <summary>
''' Fields keep declaration order when marshalled, so reordering them changes the unmanaged layout.
''' </summary>
Public Structure IP_ADDR_STRING
    Public [Next] As IntPtr
    Public IpAddress As IP_ADDRESS_STRING
    Public IpMask As IP_ADDRESS_STRING
    Public Context As Integer
End Structure
