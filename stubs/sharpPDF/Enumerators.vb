' Stand-in for the sharpPDF library's enumerations (namespace sharpPDF.Enumerators); see pdfDocument.vb.
' Only the members MelneLin uses.
Namespace Enumerators

    ''' <summary>The standard PDF fonts a text can be written in.</summary>
    Public Enum predefinedFont
        csHelvetica
        csHelveticaBold
    End Enum

    ''' <summary>Colours of texts, rectangle borders and fills.</summary>
    Public Enum predefinedColor
        csBlack
        csWhite
        csDarkRed
        csBlue
    End Enum

    ''' <summary>Dash pattern of a rectangle's border.</summary>
    Public Enum predefinedLineStyle
        csNormal
    End Enum

End Namespace
