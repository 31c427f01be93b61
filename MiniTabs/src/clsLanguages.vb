''' <summary>
''' Looks up display texts by position in two parallel string tables, one French and one English.
''' ReadValue picks the French table only when the language code is exactly "FR-CA" and the English
''' table for any other code. An index outside the tables yields a fixed placeholder text rather
''' than an exception. Callers share no state beyond the two tables, so any call order works.
''' </summary>
Public Class clsLanguages
    ''' <summary>
    ''' French texts, which must keep the same order as NameEn because one index selects the same
    ''' text in both; 42 entries, so indexes 0 to 41 are valid, e.g. 28 gives "ÉTÉ" here and
    ''' "SUMMER" in NameEn, and 22 and 23 are two halves of one prompt.
    ''' </summary>
    Dim NameFr() As String = {"Produit", _
                              "Conditions", _
                              "Possibilités", _
                              "Dégivrage", _
                              "Economique", _
                              "Guideline V", _
                              "Quoi de neuf", _
                              "Info produit", _
                              "Soumission", _
                              "Site internet", _
                              "Attention: Système de contrôle du dégivrage requis", _
                              "Condensation", _
                              "Devise", _
                              "Defrost Setpoint:", _
                              "Taux de change", _
                              "Facteur de prix", _
                              "Prix", _
                              "Poids", _
                              "Modèle:", _
                              "Projet:", _
                              "Soumission#:", _
                              "Unité:", _
                              "Faîtes votre sélection et appuyez", _
                              "sur le bouton 'Rafraîchir' ...", _
                              "Produit:", _
                              "Le fichier de projet a été modifié.", _
                              "Est-ce que vous voulez le sauvegarder avant de continuer l'action demandé?", _
                              "Sauvegarde de projet", _
                              "ÉTÉ", _
                              "HIVER", _
                              "Entering supply air", _
                              "Leaving supply air", _
                              "Entering exhaust air", _
                              "Leaving exhaust air", _
                              "Type échangeur:", _
                              "Hauteur (H):", _
                              "Côté entrée (S1):", _
                              "Côté sortie (S2):", _
                              "Espacement:", _
                              "Recouvrement", _
                              "Installation horizontale", _
                              "Lab Seal"}
    ''' <summary>
    ''' English texts, also used for every language code other than "FR-CA"; adding a text means
    ''' appending it to both tables at the same position, or later indexes shift.
    ''' </summary>
    Dim NameEn() As String = {"Product", _
                              "Conditions", _
                              "Possibilities", _
                              "Frost", _
                              "Economic", _
                              "Guideline V", _
                              "What's new", _
                              "Product Info", _
                              "Quote", _
                              "Web Site", _
                              "Warning: Frost control system required", _
                              "Condensate", _
                              "Currency", _
                              "Defrost Setpoint:", _
                              "Exchange rate", _
                              "Price factor", _
                              "Price", _
                              "Weight", _
                              "Model:", _
                              "Project:", _
                              "Quote#:", _
                              "Unit:", _
                              "Make your choice and press", _
                              "on the 'Refresh' button ...", _
                              "Product:", _
                              "The project file has been modified.", _
                              "Do you want to save it before continuing the requested action?", _
                              "Project file saving", _
                              "SUMMER", _
                              "WINTER", _
                              "Entering supply air", _
                              "Leaving supply air", _
                              "Entering exhaust air", _
                              "Leaving exhaust air", _
                              "Plate type:", _
                              "Height (H):", _
                              "Supply side (S1):", _
                              "Exhaust side (S2):", _
                              "Spacing:", _
                              "Coating", _
                              "Horizontal installation ", _
                              "Lab Seal"}
    ''' <summary>
    ''' Returns the text at Index from the table chosen by Langage; for example ReadValue("FR-CA",
    ''' 0) gives "Produit" and ReadValue("EN", 0) gives "Product".
    ''' </summary>
    Public Function ReadValue(ByVal Langage As String, ByVal Index As Integer) As String
        Try
            ' Only this exact string selects French; any other value, including Nothing, which
            ' compares equal to an empty string, falls through to English.
            If Langage = "FR-CA" Then
                Return NameFr(Index)
            Else
                Return NameEn(Index)
            End If
        Catch
            Return "** NOT FOUND **"
        End Try
    End Function
End Class
