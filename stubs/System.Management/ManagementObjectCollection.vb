' Stand-in for System.Management.ManagementObjectCollection (WMI); see ManagementObjectSearcher.vb.
' The objects a query returned, read with For Each.
Public Class ManagementObjectCollection
    Implements IEnumerable

    Private ReadOnly mItems As ManagementObject()

    Friend Sub New(ByVal items As ManagementObject())
        mItems = items
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mItems.GetEnumerator()
    End Function
End Class
