Imports System.IO
Imports System.Net
Imports System.Runtime.Serialization.Formatters.Binary
Imports Dordaza.ErrorReport.Common
Imports Dordaza.HSS.Bank.Common
Imports Dordaza.HSS.Common
Imports Dordaza.Sip.Common
Imports Dordaza.Sip.SystemFrameworks.Windows

''' <summary>
''' Usage: Examples.exe remote-address. Prints this machine's local address toward the remote one,
''' then round-trips an error report and an accounting record through runtime serialization and
''' prints a bank account with a prepay session.
''' </summary>
Module Program
    ''' <summary>
    ''' Serializes value into memory and reads it back as a new copy, so the printed fields show
    ''' what survives binary serialization; a non-serializable T makes Serialize throw.
    ''' </summary>
    Function RoundTrip(Of T)(ByVal value As T) As T
        Dim formatter As New BinaryFormatter()
        Using stream As New MemoryStream()
            formatter.Serialize(stream, value)
            ' Rewinds the stream, since Deserialize reads from the current position, which is at
            ' the end after writing.
            stream.Position = 0
            Return CType(formatter.Deserialize(stream), T)
        End Using
    End Function

    Sub Main(ByVal args As String())
        ' args(0) must be an IP address literal: with no argument this throws
        ' IndexOutOfRangeException, and a host name makes Parse throw.
        Dim remote As IPAddress = IPAddress.Parse(args(0))
        Console.WriteLine("Local address toward {0}: {1}", remote, RouteTable.GetBestLocalIPAddressEx(remote))

        Dim report As New EventRecord()
        report.ProductName = "Dordaza SIP server"
        report.EventID = 1048
        report.TimeCreated = Now
        ' report is replaced by the copy, so the line below prints deserialized values.
        report = RoundTrip(report)
        Console.WriteLine("EventRecord: {0} event {1} at {2}", report.ProductName, report.EventID, report.TimeCreated)

        Dim accounting As New AccountingStopRequestData()
        accounting.SessionId = Guid.NewGuid().ToString()
        ' Start is three minutes before stop, so the printed duration is about 180 s, shown with
        ' no decimals by F0.
        accounting.AcctStartTime = Now.AddMinutes(-3)
        accounting.AcctStopTime = Now
        accounting.Dialog = New DialogSessionData()
        accounting.Dialog.CallID = "call-1@example"
        accounting.Dialog.CallerId = "alice"
        accounting.Dialog.CalledId = "bob"
        accounting.Dialog.Status = DialogStatus.Terminated
        accounting = RoundTrip(accounting)
        Console.WriteLine("AccountingStopRequestData: {0} {1} -> {2}, {3}, {4:F0} s", accounting.SessionId, accounting.Dialog.CallerId, accounting.Dialog.CalledId, accounting.Dialog.Status, accounting.AcctStopTime.Subtract(accounting.AcctStartTime).TotalSeconds)

        Dim account As New AccountData("7", "alice", "prepaid", 12.5D, 2D)
        Dim prepay As New PrepaySessionData()
        prepay.BankAccountId = account.BankAccountId
        prepay.BankPrepaySessionId = 1
        prepay.AppName = "SipServer"
        ' The prepay amount is taken from the account's locked balance, so both printed lines show
        ' the same amount.
        prepay.PrepayAmount = account.PrepayLockBalance
        Console.WriteLine("AccountData: {0} {1} ({2}) balance {3}, locked {4}", account.BankAccountId, account.Name, account.Description, account.FactBalance, account.PrepayLockBalance)
        Console.WriteLine("PrepaySessionData: account {0} session {1} {2} amount {3}", prepay.BankAccountId, prepay.BankPrepaySessionId, prepay.AppName, prepay.PrepayAmount)
    End Sub
End Module
