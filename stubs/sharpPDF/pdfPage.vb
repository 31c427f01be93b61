' Stand-in for sharpPDF's pdfPage; see pdfDocument.vb. A Letter page on which texts, rectangles and
' images are placed in points from the bottom left corner, recorded as PDF content-stream operators.
' Only the members MelneLin calls.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Text
Imports sharpPDF.Enumerators

Public Class pdfPage
    Friend Const Width As Integer = 612
    Friend Const Height As Integer = 792

    Friend ReadOnly Content As New StringBuilder
    Friend ReadOnly Fonts As New List(Of predefinedFont)
    Friend ReadOnly Images As New List(Of Picture)

    Friend Sub New()
    End Sub

    ''' <summary>Writes text with its baseline starting at (X, Y), in black.</summary>
    Public Sub addText(ByVal newText As String, ByVal X As Integer, ByVal Y As Integer, ByVal fontType As predefinedFont, ByVal fontSize As Integer)
        addText(newText, X, Y, fontType, fontSize, predefinedColor.csBlack)
    End Sub

    ''' <summary>Writes text with its baseline starting at (X, Y), in the given colour.</summary>
    Public Sub addText(ByVal newText As String, ByVal X As Integer, ByVal Y As Integer, ByVal fontType As predefinedFont, ByVal fontSize As Integer, ByVal textColor As predefinedColor)
        If Not Fonts.Contains(fontType) Then Fonts.Add(fontType)
        Content.Append("BT /" & pdfDocument.FontName(fontType) & " " & fontSize & " Tf " & Rgb(textColor) & " rg " & _
                       X & " " & Y & " Td " & pdfDocument.PdfString(newText) & " Tj ET" & vbLf)
    End Sub

    ''' <summary>
    ''' Draws the rectangle with corners (X, Y) and (X1, Y1), filled with fillColor and bordered with a
    ''' line of borderWidth points in strokeColor.
    ''' </summary>
    Public Sub drawRectangle(ByVal X As Integer, ByVal Y As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal strokeColor As predefinedColor, ByVal fillColor As predefinedColor, ByVal borderWidth As Integer, ByVal lineStyle As predefinedLineStyle)
        Content.Append("q " & Rgb(strokeColor) & " RG " & Rgb(fillColor) & " rg " & borderWidth & " w " & Dash(lineStyle) & " " & _
                       Math.Min(X, X1) & " " & Math.Min(Y, Y1) & " " & Math.Abs(X1 - X) & " " & Math.Abs(Y1 - Y) & " re B Q" & vbLf)
    End Sub

    ''' <summary>
    ''' Places the picture read from imagePath with its bottom left corner at (X, Y), scaled to
    ''' width x height points. Transparent parts are laid on white, as the page is.
    ''' </summary>
    Public Sub addImage(ByVal imagePath As String, ByVal X As Integer, ByVal Y As Integer, ByVal height As Integer, ByVal width As Integer)
        Dim pic As New Picture
        Using bmp As New Bitmap(imagePath)
            pic.PixelWidth = bmp.Width
            pic.PixelHeight = bmp.Height
            Dim argb(bmp.Width * bmp.Height - 1) As Integer
            Dim bits As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            For row As Integer = 0 To bmp.Height - 1
                Marshal.Copy(IntPtr.Add(bits.Scan0, row * bits.Stride), argb, row * bmp.Width, bmp.Width)
            Next
            bmp.UnlockBits(bits)
            Dim rgb(argb.Length * 3 - 1) As Byte
            For i As Integer = 0 To argb.Length - 1
                Dim a As Integer = (argb(i) >> 24) And 255
                For c As Integer = 0 To 2
                    Dim v As Integer = (argb(i) >> (16 - 8 * c)) And 255
                    rgb(3 * i + c) = CByte((v * a + 255 * (255 - a) + 127) \ 255)
                Next
            Next
            pic.Data = Zlib(rgb)
        End Using
        Images.Add(pic)
        Content.Append("q " & width & " 0 0 " & height & " " & X & " " & Y & " cm /" & ImageName(Images.Count - 1) & " Do Q" & vbLf)
    End Sub

    ''' <summary>The resource name of the page's n-th image (from 0).</summary>
    Friend Shared Function ImageName(ByVal n As Integer) As String
        Return "Im" & (n + 1)
    End Function

    Private Shared Function Rgb(ByVal color As predefinedColor) As String
        Select Case color
            Case predefinedColor.csWhite : Return "1 1 1"
            Case predefinedColor.csDarkRed : Return pdfDocument.Num(139 / 255) & " 0 0"
            Case predefinedColor.csBlue : Return "0 0 1"
            Case Else : Return "0 0 0"
        End Select
    End Function

    Private Shared Function Dash(ByVal lineStyle As predefinedLineStyle) As String
        Return "[] 0 d" ' csNormal: a solid line
    End Function

    ''' <summary>Data in the zlib format of the FlateDecode filter: header, deflate data, Adler-32.</summary>
    Private Shared Function Zlib(ByVal data As Byte()) As Byte()
        Using ms As New MemoryStream
            ms.WriteByte(&H78) : ms.WriteByte(&H9C)
            Using z As New DeflateStream(ms, CompressionMode.Compress, True)
                z.Write(data, 0, data.Length)
            End Using
            Dim s1 As Long = 1, s2 As Long = 0
            For Each b As Byte In data
                s1 = (s1 + b) Mod 65521
                s2 = (s2 + s1) Mod 65521
            Next
            Dim adler As Long = (s2 << 16) Or s1
            For shift As Integer = 24 To 0 Step -8
                ms.WriteByte(CByte((adler >> shift) And 255))
            Next
            Return ms.ToArray
        End Using
    End Function

    ''' <summary>An image of the page as deflated 8-bit RGB samples, top row first.</summary>
    Friend Class Picture
        Friend PixelWidth As Integer
        Friend PixelHeight As Integer
        Friend Data As Byte()
    End Class
End Class
