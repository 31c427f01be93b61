' Stand-in for sharpPDF's pdfDocument. sharpPDF is not served by any package registry, so this small
' writer keeps only what MelneLin calls: a document of Letter pages (see pdfPage.vb) written out by
' createPDF as a PDF 1.4 file, with the standard Helvetica fonts and images embedded as RGB pictures.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports sharpPDF.Enumerators

Public Class pdfDocument
    Private ReadOnly mTitle As String
    Private ReadOnly mAuthor As String
    Private ReadOnly mPages As New List(Of pdfPage)

    Public Sub New(ByVal title As String, ByVal author As String)
        mTitle = title
        mAuthor = author
    End Sub

    ''' <summary>Adds an empty Letter page (612 x 792 points) at the end of the document.</summary>
    Public Function addPage() As pdfPage
        Dim page As New pdfPage
        mPages.Add(page)
        Return page
    End Function

    ''' <summary>Writes the document with all its pages to outputFile.</summary>
    Public Sub createPDF(ByVal outputFile As String)
        ' Object numbers: 1 catalog, 2 page tree, 3 information, then the fonts in use, the images,
        ' and for each page its page object followed by its content stream.
        Dim fontObj As New Dictionary(Of predefinedFont, Integer)
        Dim nextObj As Integer = 4
        For Each page As pdfPage In mPages
            For Each f As predefinedFont In page.Fonts
                If Not fontObj.ContainsKey(f) Then fontObj(f) = nextObj : nextObj += 1
            Next
        Next
        Dim imageObj As New Dictionary(Of pdfPage.Picture, Integer)
        For Each page As pdfPage In mPages
            For Each img As pdfPage.Picture In page.Images
                imageObj(img) = nextObj : nextObj += 1
            Next
        Next
        Dim pageObj As Integer = nextObj

        Dim w As New PdfWriter
        w.Write("%PDF-1.4" & vbLf & "%" & ChrW(226) & ChrW(227) & ChrW(207) & ChrW(211) & vbLf)

        Dim kids As New StringBuilder
        For i As Integer = 0 To mPages.Count - 1
            kids.Append(" " & (pageObj + 2 * i) & " 0 R")
        Next
        w.BeginObject(1)
        w.Write("<< /Type /Catalog /Pages 2 0 R >>")
        w.EndObject()
        w.BeginObject(2)
        w.Write("<< /Type /Pages /Kids [" & kids.ToString & " ] /Count " & mPages.Count & " >>")
        w.EndObject()
        w.BeginObject(3)
        w.Write("<< /Title " & PdfString(mTitle) & " /Author " & PdfString(mAuthor) & _
                " /CreationDate (D:" & DateTime.Now.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) & ") >>")
        w.EndObject()

        For Each f As KeyValuePair(Of predefinedFont, Integer) In fontObj
            w.BeginObject(f.Value)
            w.Write("<< /Type /Font /Subtype /Type1 /BaseFont /" & BaseFont(f.Key) & " /Encoding /WinAnsiEncoding >>")
            w.EndObject()
        Next

        For Each img As KeyValuePair(Of pdfPage.Picture, Integer) In imageObj
            w.BeginObject(img.Value)
            w.WriteStream("/Type /XObject /Subtype /Image /Width " & img.Key.PixelWidth & " /Height " & img.Key.PixelHeight & _
                          " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /FlateDecode", img.Key.Data)
            w.EndObject()
        Next

        For i As Integer = 0 To mPages.Count - 1
            Dim page As pdfPage = mPages(i)
            Dim res As New StringBuilder("/ProcSet [/PDF /Text /ImageC]")
            If page.Fonts.Count > 0 Then
                res.Append(" /Font <<")
                For Each f As predefinedFont In page.Fonts
                    res.Append(" /" & FontName(f) & " " & fontObj(f) & " 0 R")
                Next
                res.Append(" >>")
            End If
            If page.Images.Count > 0 Then
                res.Append(" /XObject <<")
                For n As Integer = 0 To page.Images.Count - 1
                    res.Append(" /" & pdfPage.ImageName(n) & " " & imageObj(page.Images(n)) & " 0 R")
                Next
                res.Append(" >>")
            End If
            w.BeginObject(pageObj + 2 * i)
            w.Write("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & pdfPage.Width & " " & pdfPage.Height & "] /Resources << " & _
                    res.ToString & " >> /Contents " & (pageObj + 2 * i + 1) & " 0 R >>")
            w.EndObject()
            w.BeginObject(pageObj + 2 * i + 1)
            w.WriteStream("", Encoding.ASCII.GetBytes(page.Content.ToString))
            w.EndObject()
        Next

        File.WriteAllBytes(outputFile, w.Finish(pageObj + 2 * mPages.Count, 1, 3))
    End Sub

    Friend Shared Function FontName(ByVal font As predefinedFont) As String
        Return IIf(font = predefinedFont.csHelveticaBold, "F2", "F1")
    End Function

    Private Shared Function BaseFont(ByVal font As predefinedFont) As String
        Return IIf(font = predefinedFont.csHelveticaBold, "Helvetica-Bold", "Helvetica")
    End Function

    ''' <summary>
    ''' A literal PDF string of text in the Windows-1252 (WinAnsi) encoding of the standard fonts, with
    ''' the bytes a literal can't hold as they are written as octal escapes.
    ''' </summary>
    Friend Shared Function PdfString(ByVal text As String) As String
        Dim sb As New StringBuilder("(")
        For Each b As Byte In Encoding.GetEncoding(1252).GetBytes(If(text, ""))
            If b = AscW("("c) Or b = AscW(")"c) Or b = AscW("\"c) Then
                sb.Append("\"c).Append(ChrW(b))
            ElseIf b < 32 Or b > 126 Then
                sb.Append("\" & Convert.ToString(b, 8).PadLeft(3, "0"c))
            Else
                sb.Append(ChrW(b))
            End If
        Next
        Return sb.Append(")"c).ToString
    End Function

    ''' <summary>Numbers in content streams always use a point as decimal separator.</summary>
    Friend Shared Function Num(ByVal value As Double) As String
        Return value.ToString("0.###", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Writes the objects of the file, keeping their offsets for the cross-reference table.</summary>
    Private Class PdfWriter
        Private ReadOnly mOut As New MemoryStream
        Private ReadOnly mOffsets As New Dictionary(Of Integer, Long)

        Public Sub Write(ByVal text As String)
            For Each c As Char In text
                mOut.WriteByte(CByte(AscW(c)))
            Next
        End Sub

        Public Sub BeginObject(ByVal number As Integer)
            mOffsets(number) = mOut.Position
            Write(number & " 0 obj" & vbLf)
        End Sub

        Public Sub EndObject()
            Write(vbLf & "endobj" & vbLf)
        End Sub

        Public Sub WriteStream(ByVal dictionary As String, ByVal data As Byte())
            Write("<< " & If(dictionary = "", "", dictionary & " ") & "/Length " & data.Length & " >>" & vbLf & "stream" & vbLf)
            mOut.Write(data, 0, data.Length)
            Write(vbLf & "endstream")
        End Sub

        ' size is one more than the highest object number.
        Public Function Finish(ByVal size As Integer, ByVal root As Integer, ByVal info As Integer) As Byte()
            Dim xref As Long = mOut.Position
            Write("xref" & vbLf & "0 " & size & vbLf & "0000000000 65535 f" & vbCr & vbLf)
            For n As Integer = 1 To size - 1
                Write(mOffsets(n).ToString("0000000000", CultureInfo.InvariantCulture) & " 00000 n" & vbCr & vbLf)
            Next
            Write("trailer" & vbLf & "<< /Size " & size & " /Root " & root & " 0 R /Info " & info & " 0 R >>" & vbLf & _
                  "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            Return mOut.ToArray
        End Function
    End Class
End Class
