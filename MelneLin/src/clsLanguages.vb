''' <summary>
''' The program's texts in French ("FR-CA") or English (any other language). The indexes 0 to 41 are
''' those of the MiniTabs table, except 37 to 40, the air captions of a wrap-around coil; TextId names
''' the tab captions and the save prompt.
''' </summary>
Public Class clsLanguages

    Public Enum TextId
        MsgFileChangedSave = 25
        MsgSaveRequest = 26
        MsgPleaseConfirm = 27
        btnSummer = 28
        btnWinter = 29
        btnCalculation = 42
        btnOptions = 43
        btnMultiUnits = 44
        btnButtonBar5CaptionHX1 = 45
        btnEconomy = 46
        btnPol = 47
        btnDimensions = 48
        MsgEvaluation = 49
        MsgPleaseWait = 50
    End Enum

    Private Table As New Global.MiniTabs.clsLanguages

    ' English and French text of the indexes this table holds itself.
    Private Own As New Dictionary(Of Integer, String()) From {
        {37, {"Entering air", "Air entrant"}},
        {38, {"Leaving precooling coil", "Sortie serpentin de prérefroidissement"}},
        {39, {"Entering reheat coil", "Entrée serpentin de réchauffage"}},
        {40, {"Leaving air", "Air sortant"}},
        {42, {"Calculation", "Calcul"}},
        {43, {"Options", "Options"}},
        {44, {"Multi-units", "Multi-unités"}},
        {45, {"Defrost", "Dégivrage"}},
        {46, {"Economy", "Économie"}},
        {47, {"POL", "POL"}},
        {48, {"Dimensions", "Dimensions"}},
        {49, {"Evaluation version", "Version d'évaluation"}},
        {50, {"Calculating, please wait ...", "Calcul en cours, veuillez patienter ..."}}}

    Public Function ReadValue(ByVal Langage As String, ByVal Index As Integer) As String
        If Own.ContainsKey(Index) Then Return Own(Index)(IIf(Langage = "FR-CA", 1, 0))
        Return Table.ReadValue(Langage, Index)
    End Function

End Class
