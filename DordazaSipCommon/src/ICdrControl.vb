' Exposes recent call detail records as a read-only ADO.NET DataSet.
Imports System.Data

Public Interface ICdrControl
    ReadOnly Property LastCDRs() As DataSet

End Interface
