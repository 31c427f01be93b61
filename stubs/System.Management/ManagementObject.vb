' Stand-in for System.Management.ManagementObject (WMI); see ManagementObjectSearcher.vb.
' One object of a query's result, whose properties are read by name.
Public Class ManagementObject
    Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Friend Sub New()
    End Sub

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            If Not Properties.ContainsKey(propertyName) Then Throw New KeyNotFoundException("Not found: " & propertyName)
            Return Properties(propertyName)
        End Get
    End Property
End Class
