' Stand-in for System.Management.ManagementObjectSearcher of the .NET Framework (WMI). WMI is Windows-only
' and Mono's version throws NotImplementedException, so this one answers the only query MelneLin makes,
' "SELECT * FROM Win32_OperatingSystem" in root\CIMV2, from what Linux keeps about this machine.
' Only the members MelneLin calls are here.
Imports System.Text.RegularExpressions

Public Class ManagementObjectSearcher
    Private ReadOnly mScope As String
    Private ReadOnly mQuery As String

    Public Sub New(ByVal scope As String, ByVal queryString As String)
        mScope = scope
        mQuery = queryString
    End Sub

    ''' <summary>
    ''' Runs the query. Win32_OperatingSystem gives one object whose SerialNumber is this machine's
    ''' identity (/etc/machine-id), the same on every call; other namespaces and classes are not known.
    ''' </summary>
    Public Function [Get]() As ManagementObjectCollection
        Dim m As Match = Regex.Match(mQuery, "^\s*SELECT\s+\*\s+FROM\s+(\w+)\s*$", RegexOptions.IgnoreCase)
        If Not String.Equals(mScope, "root\CIMV2", StringComparison.OrdinalIgnoreCase) OrElse Not m.Success _
           OrElse Not String.Equals(m.Groups(1).Value, "Win32_OperatingSystem", StringComparison.OrdinalIgnoreCase) Then
            Throw New NotSupportedException("Query not supported: " & mScope & " " & mQuery)
        End If
        Dim os As New ManagementObject
        os.Properties("SerialNumber") = MachineId()
        Return New ManagementObjectCollection(New ManagementObject() {os})
    End Function

    ' systemd and D-Bus keep the machine's identity in one of these files (32 hex digits).
    Private Shared Function MachineId() As String
        For Each file As String In New String() {"/etc/machine-id", "/var/lib/dbus/machine-id"}
            If IO.File.Exists(file) Then
                Dim id As String = IO.File.ReadAllText(file).Trim
                If id <> "" Then Return id
            End If
        Next
        Throw New InvalidOperationException("This machine has no /etc/machine-id.")
    End Function
End Class
