''' <summary>
''' Returns a label by index from parallel French and English arrays, choosing French only for
''' "FR-CA" and a marker string when lookup fails.
''' </summary>
Public Class clsLanguages

    Dim NameFr() As String = {"Spécifications", "Conditions"}
    Dim NameEn() As String = {"Specifications", "Conditions"}

    Public Function ReadValue(Langage As String, Index As Integer) As String
        Try
            If Langage = "FR-CA" Then
                Return NameFr(Index)
            End If
            ' Any other language code, including Nothing or a different case such as "fr-ca",
            ' falls through to English.
            Return NameEn(Index)
        Catch

            Return "** NOT FOUND **"
        End Try
    End Function

End Class
