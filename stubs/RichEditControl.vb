' Stand-in for DevExpress's rich editor (DevExpress.XtraRichEdit), which can't be had here: an editing
' control that keeps the document as plain text, with the members the forms and Reports call.
' Doc is kept as RTF, which Word opens; OpenXml writes a real .docx of the text; LoadDocument reads
' both back, and the paragraphs of any .docx, in the format given or as the content shows. ExportToPdf
' writes a plain PDF of the text, and Print, with no printer here, writes each copy as such a PDF into
' the folder "print" of the current directory.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO.Compression
Imports System.Text
Imports System.Xml

Namespace Global.DevExpress.XtraRichEdit
    Public Enum DocumentFormat
        Undefined
        Rtf
        ''' <summary>
        ''' In this stub a Doc save is RTF text that holds only the plain text; DevExpress's Doc
        ''' format is the binary Word 97-2003 file.
        ''' </summary>
        Doc
        OpenXml
    End Enum

    Public Class RichEditControl
        Inherits TextBox
        Public ReadOnly Property Options As New RichEditControlOptions
        Public ReadOnly Property Document As API.Native.Document

        Public Sub New()
            Multiline = True
            AcceptsReturn = True
            AcceptsTab = True
            ScrollBars = ScrollBars.Vertical
            Document = New API.Native.Document(Me)
        End Sub

        Public Sub LoadDocument(ByVal path As String)
            LoadDocument(path, DocumentFormat.Undefined)
        End Sub

        ''' <summary>
        ''' A format given is read as that format. Undefined lets the content decide: a zip is read
        ''' as .docx, anything else in the fallback format, RTF being the Doc format here.
        ''' </summary>
        Public Sub LoadDocument(ByVal path As String, ByVal format As DocumentFormat)
            Dim data() As Byte = File.ReadAllBytes(path)
            If format = DocumentFormat.Undefined Then format = If(data.Length > 1 AndAlso data(0) = AscW("P"c) AndAlso data(1) = AscW("K"c), DocumentFormat.OpenXml, Options.Import.FallbackFormat)
            If format = DocumentFormat.OpenXml Then
                Text = ReadDocx(path)
            Else
                Text = ReadRtf(Encoding.GetEncoding(1252).GetString(data))
            End If
        End Sub

        Public Sub SaveDocument(ByVal path As String, ByVal format As DocumentFormat)
            If format = DocumentFormat.OpenXml Then
                WriteDocx(path)
            Else
                File.WriteAllText(path, WriteRtf(), Encoding.ASCII)
            End If
        End Sub

        Private Function Paragraphs() As String()
            Return Text.Replace(vbCr, "").Split(ChrW(10))
        End Function

        Private Function WriteRtf() As String
            ' Every document is written in this one font at one size; DevExpress writes its
            ' document's character and paragraph formatting into the RTF.
            Dim sb As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Times New Roman;}}\f0\fs24 ")
            For Each ch As Char In Text.Replace(vbCr, "")
                Select Case ch
                    Case "\"c, "{"c, "}"c : sb.Append("\"c).Append(ch)
                    Case ChrW(10) : sb.Append("\par ")
                    Case ControlChars.Tab : sb.Append("\tab ")
                    Case Else
                        If AscW(ch) < 128 Then sb.Append(ch) Else sb.Append("\u").Append(CShort(AscW(ch) - If(AscW(ch) > 32767, 65536, 0))).Append("?")
                End Select
            Next
            Return sb.Append("}").ToString()
        End Function

        ''' <summary>
        ''' Reads the text of an RTF document: groups such as the font table and the "\*" ones are
        ''' skipped, \par and \line end a line, \uN? and \'hh give their characters.
        ''' </summary>
        Private Shared Function ReadRtf(ByVal rtf As String) As String
            If Not rtf.StartsWith("{\rtf") Then Throw New FormatException("The file is not a Doc (RTF) or .docx document.")
            Dim sb As New StringBuilder
            Dim skip As New Stack(Of Boolean)
            Dim skipping As Boolean = False
            Dim i As Integer = 0
            While i < rtf.Length
                Dim ch As Char = rtf(i)
                i += 1
                If ch = "{"c Then
                    skip.Push(skipping)
                    If i + 1 < rtf.Length AndAlso rtf.Substring(i, 2) = "\*" Then skipping = True
                ElseIf ch = "}"c Then
                    If skip.Count > 0 Then skipping = skip.Pop()
                ElseIf ch = "\"c AndAlso i < rtf.Length Then
                    Dim nx As Char = rtf(i)
                    If nx = "'"c Then
                        If Not skipping Then sb.Append(Encoding.GetEncoding(1252).GetString({Byte.Parse(rtf.Substring(i + 1, 2), NumberStyles.HexNumber)}))
                        i += 3
                    ElseIf Not Char.IsLetter(nx) Then
                        If Not skipping AndAlso "\{}".Contains(nx) Then sb.Append(nx)
                        i += 1
                    Else
                        Dim word As String = "", param As String = ""
                        While i < rtf.Length AndAlso Char.IsLetter(rtf(i))
                            word &= rtf(i) : i += 1
                        End While
                        While i < rtf.Length AndAlso (Char.IsDigit(rtf(i)) OrElse (rtf(i) = "-"c AndAlso param = ""))
                            param &= rtf(i) : i += 1
                        End While
                        If i < rtf.Length AndAlso rtf(i) = " "c Then i += 1
                        Select Case word
                            Case "fonttbl", "colortbl", "stylesheet", "info", "pict", "header", "footer" : skipping = True
                            Case "par", "line" : If Not skipping Then sb.Append(vbCrLf)
                            Case "tab" : If Not skipping Then sb.Append(ControlChars.Tab)
                            Case "u"
                                If Not skipping Then sb.Append(ChrW(CInt(param) And &HFFFF))
                                If i < rtf.Length AndAlso rtf(i) <> "\"c AndAlso rtf(i) <> "{"c Then i += 1
                        End Select
                    End If
                ElseIf Not skipping AndAlso ch <> vbCr AndAlso ch <> vbLf Then
                    sb.Append(ch)
                End If
            End While
            Dim result As String = sb.ToString()
            Return If(result.EndsWith(vbCrLf), result.Substring(0, result.Length - 2), result)
        End Function

        Private Const WordNs As String = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"

        Private Sub WriteDocx(ByVal path As String)
            Dim body As New StringBuilder
            For Each p As String In Paragraphs()
                body.Append("<w:p><w:r><w:t xml:space=""preserve"">").Append(System.Security.SecurityElement.Escape(p)).Append("</w:t></w:r></w:p>")
            Next
            If File.Exists(path) Then File.Delete(path)
            Using zip As ZipArchive = ZipFile.Open(path, ZipArchiveMode.Create)
                AddEntry(zip, "[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/></Types>")
                AddEntry(zip, "_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/></Relationships>")
                AddEntry(zip, "word/document.xml", "<w:document xmlns:w=""" & WordNs & """><w:body>" & body.ToString() & "</w:body></w:document>")
            End Using
        End Sub

        Private Shared Sub AddEntry(ByVal zip As ZipArchive, ByVal name As String, ByVal xml As String)
            Using w As New StreamWriter(zip.CreateEntry(name).Open(), New UTF8Encoding(False))
                w.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & xml)
            End Using
        End Sub

        Private Shared Function ReadDocx(ByVal path As String) As String
            Dim doc As New XmlDocument
            Using zip As ZipArchive = ZipFile.OpenRead(path), s As Stream = zip.GetEntry("word/document.xml").Open()
                doc.Load(s)
            End Using
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("w", WordNs)
            Dim lines As New List(Of String)
            For Each p As XmlNode In doc.SelectNodes("//w:body//w:p", ns)
                Dim line As New StringBuilder
                For Each n As XmlNode In p.SelectNodes(".//w:t|.//w:tab|.//w:br", ns)
                    line.Append(If(n.LocalName = "t", n.InnerText, If(n.LocalName = "tab", ControlChars.Tab, vbCrLf)))
                Next
                lines.Add(line.ToString())
            Next
            Return String.Join(vbCrLf, lines)
        End Function

        ''' <summary>
        ''' A PDF of the text in Helvetica, 50 lines a page. Its built-in encoding has no Vietnamese
        ''' letters, so their accents are dropped.
        ''' </summary>
        Public Sub ExportToPdf(ByVal path As String)
            Dim plain As New StringBuilder
            For Each ch As Char In Text.Replace("đ", "d").Replace("Đ", "D").Normalize(NormalizationForm.FormD)
                If CharUnicodeInfo.GetUnicodeCategory(ch) <> UnicodeCategory.NonSpacingMark Then plain.Append(If(AscW(ch) < 128, ch, "?"c))
            Next
            Dim lines() As String = plain.ToString().Replace(vbCr, "").Split(ChrW(10))
            Dim pages As Integer = (lines.Length + 49) \ 50
            Dim objects As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "", "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>"}
            Dim kids As New List(Of String)
            For pg As Integer = 0 To pages - 1
                Dim content As New StringBuilder("BT /F1 11 Tf 14 TL 50 800 Td")
                For l As Integer = pg * 50 To Math.Min(lines.Length, pg * 50 + 50) - 1
                    content.Append(" (").Append(lines(l).Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")).Append(") Tj T*")
                Next
                content.Append(" ET")
                objects.Add("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content.ToString() & vbLf & "endstream")
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & objects.Count & " 0 R >>")
                kids.Add(objects.Count & " 0 R")
            Next
            objects(1) = "<< /Type /Pages /Kids [" & String.Join(" ", kids) & "] /Count " & pages & " >>"
            Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Integer)
            For n As Integer = 0 To objects.Count - 1
                offsets.Add(pdf.Length)
                pdf.Append(n + 1).Append(" 0 obj" & vbLf).Append(objects(n)).Append(vbLf & "endobj" & vbLf)
            Next
            Dim xref As Integer = pdf.Length
            pdf.Append("xref" & vbLf & "0 ").Append(objects.Count + 1).Append(vbLf & "0000000000 65535 f " & vbLf)
            For Each o As Integer In offsets
                pdf.Append(o.ToString("D10")).Append(" 00000 n " & vbLf)
            Next
            pdf.Append("trailer << /Size ").Append(objects.Count + 1).Append(" /Root 1 0 R >>" & vbLf & "startxref" & vbLf).Append(xref).Append(vbLf & "%%EOF" & vbLf)
            File.WriteAllText(path, pdf.ToString(), Encoding.ASCII)
        End Sub

        ''' <summary>
        ''' One copy a call, written as print\copy-*.pdf under the current directory.
        ''' </summary>
        Public Sub Print()
            Dim folder As String = Path.Combine(Directory.GetCurrentDirectory(), "print")
            Directory.CreateDirectory(folder)
            ExportToPdf(Path.Combine(folder, "copy-" & DateTime.Now.ToString("yyyyMMdd-HHmmss") & "-" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".pdf"))
        End Sub
    End Class

    Public Class RichEditControlOptions
        Public ReadOnly Property CopyPaste As New CopyPasteOptions
        Public ReadOnly Property DocumentSaveOptions As New DocumentSaveOptions
        Public ReadOnly Property Import As New ImportOptions
    End Class

    Public Class CopyPasteOptions
        ''' <summary>
        ''' Only stored: nothing in this stub reads it, and the TextBox underneath pastes plain text
        ''' whatever it holds, while DevExpress applies the chosen option when pasting.
        ''' </summary>
        Public Property InsertOptions As API.Native.InsertOptions
    End Class

    Public Class DocumentSaveOptions
        ''' <summary>
        ''' DevExpress uses this as the format of a save that names none; nothing in this stub reads
        ''' it, and SaveDocument here always takes its format as an argument.
        ''' </summary>
        Public Property DefaultFormat As DocumentFormat = DocumentFormat.Doc
    End Class

    Public Class ImportOptions
        Public Property FallbackFormat As DocumentFormat = DocumentFormat.Doc
    End Class
End Namespace

Namespace Global.DevExpress.XtraRichEdit.API.Native
    Public Enum InsertOptions
        KeepSourceFormatting
        MatchDestinationFormatting
        KeepTextOnly
    End Enum

    ''' <summary>
    ''' Has no WholeWord flag, which DevExpress's SearchOptions has, so ReplaceAll here also matches
    ''' the text inside longer words.
    ''' </summary>
    <Flags()>
    Public Enum SearchOptions
        None = 0
        CaseSensitive = 1
    End Enum

    Public Class DocumentPosition
        Private ReadOnly mPosition As Integer
        Public Sub New(ByVal position As Integer)
            mPosition = position
        End Sub
        Public Function ToInt() As Integer
            Return mPosition
        End Function
    End Class

    Public Class SubDocument
        Protected ReadOnly Editor As RichEditControl
        Public Sub New(ByVal editor As RichEditControl)
            Me.Editor = editor
        End Sub

        ''' <summary>
        ''' Returns nothing here, where DevExpress's InsertText returns the DocumentRange of the
        ''' inserted text.
        ''' </summary>
        Public Sub InsertText(ByVal position As DocumentPosition, ByVal text As String)
            Dim at As Integer = Math.Min(position.ToInt(), Editor.TextLength)
            Editor.Text = Editor.Text.Insert(at, text)
            Editor.SelectionStart = at + text.Length
        End Sub
    End Class

    Public Class Document
        Inherits SubDocument
        Public Sub New(ByVal editor As RichEditControl)
            MyBase.New(editor)
        End Sub

        Public ReadOnly Property CaretPosition As DocumentPosition
            Get
                Return New DocumentPosition(Editor.SelectionStart)
            End Get
        End Property

        Public Function ReplaceAll(ByVal find As String, ByVal replaceWith As String, ByVal options As SearchOptions) As Integer
            Dim comparison As StringComparison = If(options.HasFlag(SearchOptions.CaseSensitive), StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim text As String = Editor.Text, count As Integer = 0
            Dim at As Integer = text.IndexOf(find, comparison)
            While find <> "" AndAlso at >= 0
                text = text.Remove(at, find.Length).Insert(at, replaceWith)
                count += 1
                at = text.IndexOf(find, at + replaceWith.Length, comparison)
            End While
            Editor.Text = text
            Return count
        End Function

        Public Sub LoadDocument(ByVal path As String)
            Editor.LoadDocument(path)
        End Sub

        Public Sub LoadDocument(ByVal path As String, ByVal format As DocumentFormat)
            Editor.LoadDocument(path, format)
        End Sub

        Public Sub SaveDocument(ByVal path As String, ByVal format As DocumentFormat)
            Editor.SaveDocument(path, format)
        End Sub
    End Class
End Namespace

Namespace Global.DevExpress.XtraRichEdit.UI
    ''' <summary>
    ''' The ribbon groups and items that frmReportWordCreate's designer declares: plain components with
    ''' the Name, Text and Id it sets; no ribbon is shown here.
    ''' </summary>
    Public Class RibbonPart
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public Property Id As Integer
    End Class

    Public Class CommonRibbonPageGroup : Inherits RibbonPart : End Class
    Public Class ClipboardRibbonPageGroup : Inherits RibbonPart : End Class
    Public Class AddSpacingAfterParagraphItem : Inherits RibbonPart : End Class
    Public Class AddSpacingBeforeParagraphItem : Inherits RibbonPart : End Class
    Public Class RemoveSpacingAfterParagraphItem : Inherits RibbonPart : End Class
    Public Class RemoveSpacingBeforeParagraphItem : Inherits RibbonPart : End Class
    Public Class ShowFontFormItem : Inherits RibbonPart : End Class
    Public Class ShowParagraphFormItem : Inherits RibbonPart : End Class
    Public Class ShowLineSpacingFormItem : Inherits RibbonPart : End Class
    Public Class MakeTextUpperCaseItem : Inherits RibbonPart : End Class
    Public Class MakeTextLowerCaseItem : Inherits RibbonPart : End Class
    Public Class ToggleTextCaseItem : Inherits RibbonPart : End Class
    Public Class SetSingleParagraphSpacingItem : Inherits RibbonPart : End Class
    Public Class SetSesquialteralParagraphSpacingItem : Inherits RibbonPart : End Class
    Public Class SetDoubleParagraphSpacingItem : Inherits RibbonPart : End Class
    Public Class FileNewItem : Inherits RibbonPart : End Class
End Namespace
