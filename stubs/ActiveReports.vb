' Stand-in for DataDynamics.ActiveReports (commercial report renderer, not available here): runs the report's events and draws its pages with System.Drawing.
' Layout: a plain XML file (Report > PageHeader/Detail/PageFooter > Label/TextBox/Line) whose attributes are the
' public fields below; sizes are in inches, Font is "family,points[,style]", colors are HTML names or #RRGGBB.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Xml

Namespace DataDynamics.ActiveReports

    Public Enum SummaryRunning
        None
        Group
        All
    End Enum

    Public Enum SummaryType
        None
        PageCount
    End Enum

    Public Class Field
        Public Value As Object
    End Class

    Public Class FieldCollection
        Inherits Dictionary(Of String, Field)
        Public Overloads Sub Add(name As String)
            Me(name) = New Field
        End Sub
    End Class

    Public Class SectionCollection
        Inherits List(Of Section)
        Default Public Overloads ReadOnly Property Item(name As String) As Section
            Get
                Return Find(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    ''' <summary>One drawing step of a page; the Integer is the total page count, known only when the page is drawn.</summary>
    Friend Delegate Sub DrawOp(g As Graphics, totalPages As Integer)

    Public MustInherit Class ARControl
        Public Name As String = ""
        Public Left, Top, Width, Height As Single
        Public Visible As Boolean = True
        Public DataField As String = ""
        Friend MustOverride Sub Snap(ops As List(Of DrawOp), x0 As Single, y0 As Single, page As Integer)
    End Class

    Public MustInherit Class TextControl
        Inherits ARControl
        Public Text As String = ""
        Public Font As Font = ActiveReport.ParseFont("IPAGothic,9")
        Public Alignment As StringAlignment = StringAlignment.Near

        Protected Overridable Function TextAt(page As Integer) As Func(Of Integer, String)
            Dim t = Text
            Return Function(total) t
        End Function

        Friend Overrides Sub Snap(ops As List(Of DrawOp), x0 As Single, y0 As Single, page As Integer)
            Dim r = ActiveReport.Px(x0 + Left, y0 + Top, Width, Height), f = Font, a = Alignment, s = TextAt(page)
            ops.Add(Sub(g, total)
                        Using sf As New StringFormat(StringFormatFlags.NoWrap) With {.Alignment = a, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                            g.DrawString(s(total), f, Brushes.Black, r, sf)
                        End Using
                    End Sub)
        End Sub
    End Class

    Public Class Label
        Inherits TextControl
    End Class

    Public Class TextBox
        Inherits TextControl
        Public SummaryType As SummaryType
        Public SummaryRunning As SummaryRunning

        ''' <summary>A PageCount box shows its page number, or the total page count when SummaryRunning is All.</summary>
        Protected Overrides Function TextAt(page As Integer) As Func(Of Integer, String)
            If SummaryType <> SummaryType.PageCount Then Return MyBase.TextAt(page)
            If SummaryRunning = SummaryRunning.All Then Return Function(total) CStr(total)
            Return Function(total) CStr(page)
        End Function
    End Class

    Public Class Line
        Inherits ARControl
        Public X1, Y1, X2, Y2 As Single
        Friend Overrides Sub Snap(ops As List(Of DrawOp), x0 As Single, y0 As Single, page As Integer)
            Dim a = ActiveReport.Px(x0 + X1, y0 + Y1, 0, 0).Location, b = ActiveReport.Px(x0 + X2, y0 + Y2, 0, 0).Location
            ops.Add(Sub(g, total)
                        Using p As New Pen(Color.Black)
                            g.DrawLine(p, a, b)
                        End Using
                    End Sub)
        End Sub
    End Class

    Public Class Section
        Public Name As String = ""
        Public ReadOnly Controls As New List(Of ARControl)
        Public Visible As Boolean = True
        Public BackColor As Color = Color.Transparent
        Public Height As Single
        Public ReadOnly Bookmarks As New List(Of String)
        Public Event Format(sender As Object, e As EventArgs)

        Public Sub AddBookmark(text As String)
            Bookmarks.Add(text)
        End Sub

        ''' <summary>Raises Format, then records what the section looks like now at (x0, y0) on the page.</summary>
        Friend Sub FormatAndSnap(ops As List(Of DrawOp), x0 As Single, y0 As Single, width As Single, page As Integer)
            RaiseEvent Format(Me, EventArgs.Empty)
            If BackColor.A > 0 Then
                Dim r = ActiveReport.Px(x0, y0, width, Height), c = BackColor
                ops.Add(Sub(g, total)
                            Using b As New SolidBrush(c)
                                g.FillRectangle(b, r)
                            End Using
                        End Sub)
            End If
            For Each c In Controls
                If c.Visible Then c.Snap(ops, x0, y0, page)
            Next
        End Sub
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class ActiveReport
        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Sections As New SectionCollection
        ''' <summary>The drawn pages; set by Run.</summary>
        Public Document As Document
        Private paperWidth As Single = 11.69F, paperHeight As Single = 8.27F, margin As Single = 0.4F

        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean
        End Class

        Public Event DataInitialize(sender As Object, e As EventArgs)
        Public Event FetchData(sender As Object, eArgs As FetchEventArgs)

        ''' <summary>A rectangle in inches as page pixels (pages are drawn at 100 dpi).</summary>
        Friend Shared Function Px(x As Single, y As Single, w As Single, h As Single) As RectangleF
            Return New RectangleF(x * 100, y * 100, w * 100, h * 100)
        End Function

        Friend Shared Function ParseFont(spec As String) As Font
            Dim p = spec.Split(","c), family = p(0).Trim()
            If Not Array.Exists(FontFamily.Families, Function(f) f.Name = family) Then family = "IPAGothic"
            Dim style = If(p.Length > 2, CType([Enum].Parse(GetType(FontStyle), p(2)), FontStyle), FontStyle.Regular)
            Return New Font(family, CSng(Val(p(1))), style)
        End Function

        ''' <summary>Reads the layout XML embedded in t's assembly: root attributes PaperWidth, PaperHeight, Margin;
        ''' each child element is a section, each grandchild a control, in file order.</summary>
        Public Sub LoadLayout(t As Type, resourceName As String)
            Dim x As New XmlDocument
            Using s = t.Assembly.GetManifestResourceStream(resourceName)
                x.Load(s)
            End Using
            Dim root = x.DocumentElement
            paperWidth = CSng(Val(root.GetAttribute("PaperWidth")))
            paperHeight = CSng(Val(root.GetAttribute("PaperHeight")))
            margin = CSng(Val(root.GetAttribute("Margin")))
            For Each se As XmlElement In root.SelectNodes("*")
                Dim sec = CType(Create(se), Section)
                If sec.Name = "" Then sec.Name = se.Name
                Sections.Add(sec)
                For Each ce As XmlElement In se.SelectNodes("*")
                    sec.Controls.Add(CType(Create(ce), ARControl))
                Next
            Next
        End Sub

        ''' <summary>New instance of the class named by the element, with each attribute set on the field of that name.</summary>
        Private Shared Function Create(e As XmlElement) As Object
            Dim o = Activator.CreateInstance(GetType(Section).Assembly.GetType("DataDynamics.ActiveReports." & e.Name, True))
            For Each a As XmlAttribute In e.Attributes
                Dim f = o.GetType().GetField(a.Name)
                Dim v As Object
                If f.FieldType.IsEnum Then
                    v = [Enum].Parse(f.FieldType, a.Value)
                ElseIf f.FieldType Is GetType(Color) Then
                    v = ColorTranslator.FromHtml(a.Value)
                ElseIf f.FieldType Is GetType(Font) Then
                    v = ParseFont(a.Value)
                Else
                    v = Convert.ChangeType(a.Value, f.FieldType, CultureInfo.InvariantCulture)
                End If
                f.SetValue(o, v)
            Next
            Return o
        End Function

        ''' <summary>Text of every control with a DataField = that field's current value.</summary>
        Private Sub FillFields()
            For Each s In Sections
                For Each c In s.Controls
                    Dim t = TryCast(c, TextControl)
                    If t IsNot Nothing AndAlso t.DataField <> "" AndAlso Fields.ContainsKey(t.DataField) Then t.Text = CStr(Fields(t.DataField).Value)
                Next
            Next
        End Sub

        ''' <summary>DataInitialize once, then FetchData until EOF; each visible Detail is formatted and laid out, with a
        ''' new page (header at the top, footer at the bottom) when it does not fit. Then draws the pages.</summary>
        Public Sub Run()
            Dim header = Sections.Find(Function(s) TypeOf s Is PageHeader)
            Dim detail = Sections.Find(Function(s) TypeOf s Is Detail)
            Dim footer = Sections.Find(Function(s) TypeOf s Is PageFooter)
            Dim width = paperWidth - 2 * margin
            Dim bottom = paperHeight - margin - If(footer Is Nothing, 0, footer.Height)
            Dim pages As New List(Of List(Of DrawOp)), page As List(Of DrawOp) = Nothing, y As Single
            Dim endPage = Sub()
                              If footer IsNot Nothing AndAlso footer.Visible Then footer.FormatAndSnap(page, margin, bottom, width, pages.Count)
                          End Sub
            Dim newPage = Sub()
                              If page IsNot Nothing Then endPage()
                              page = New List(Of DrawOp)
                              pages.Add(page)
                              y = margin
                              FillFields()
                              If header IsNot Nothing AndAlso header.Visible Then
                                  header.FormatAndSnap(page, margin, y, width, pages.Count)
                                  y += header.Height
                              End If
                          End Sub
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                Dim e As New FetchEventArgs
                RaiseEvent FetchData(Me, e)
                If e.EOF Then Exit Do
                FillFields()
                If Not detail.Visible Then Continue Do
                If page Is Nothing OrElse y + detail.Height > bottom Then newPage()
                detail.FormatAndSnap(page, margin, y, width, pages.Count)
                y += detail.Height
            Loop
            If page Is Nothing Then newPage()
            endPage()
            Document = New Document(paperWidth, paperHeight)
            For Each ops In pages
                ' This stub keeps pages as 100 dpi bitmaps, unlike ActiveReports, whose document
                ' keeps each page as drawing commands. Printing, viewing and PDF output here are
                ' therefore raster at that resolution.
                Dim bmp As New Bitmap(CInt(paperWidth * 100), CInt(paperHeight * 100))
                bmp.SetResolution(100, 100)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
                    For Each op In ops
                        op(g, pages.Count)
                    Next
                End Using
                Document.Pages.Add(bmp)
            Next
        End Sub
    End Class

    ''' <summary>The drawn pages of a run report (100 dpi bitmaps).</summary>
    Public Class Document
        Public ReadOnly Pages As New List(Of Bitmap)
        Private ReadOnly width, height As Single

        Friend Sub New(width As Single, height As Single)
            Me.width = width
            Me.height = height
        End Sub

        ''' <summary>Prints one page image per sheet; an empty printerName uses the default printer.</summary>
        Public Sub Print(printerName As String)
            Using pd As New PrintDocument
                If printerName <> "" Then pd.PrinterSettings.PrinterName = printerName
                pd.DefaultPageSettings.Landscape = width > height
                Dim i = 0
                AddHandler pd.PrintPage, Sub(s, e)
                                             e.Graphics.DrawImage(Pages(i), e.PageBounds)
                                             i += 1
                                             e.HasMorePages = i < Pages.Count
                                         End Sub
                If Pages.Count > 0 Then pd.Print()
            End Using
        End Sub

        ''' <summary>Writes a PDF with one page per report page, each page a JPEG image filling it.</summary>
        Public Sub ExportPdf(path As String)
            ' In this stub's PDF each page is a JPEG image, so its text can be neither selected
            ' nor searched. ActiveReports' PDF export, by contrast, writes text as text.
            Dim offsets As New List(Of Long)
            Dim w = CInt(width * 72), h = CInt(height * 72)
            Using fs As New FileStream(path, FileMode.Create)
                Dim put = Sub(s As String)
                              Dim b = System.Text.Encoding.ASCII.GetBytes(s)
                              fs.Write(b, 0, b.Length)
                          End Sub
                Dim obj = Sub(s As String)
                              offsets.Add(fs.Position)
                              put(offsets.Count & " 0 obj" & vbLf & s)
                          End Sub
                put("%PDF-1.4" & vbLf)
                obj("<< /Type /Catalog /Pages 2 0 R >>" & vbLf & "endobj" & vbLf)
                Dim kids = ""
                For i = 0 To Pages.Count - 1
                    kids &= (3 + 3 * i) & " 0 R "
                Next
                obj("<< /Type /Pages /Kids [" & kids & "] /Count " & Pages.Count & " >>" & vbLf & "endobj" & vbLf)
                For i = 0 To Pages.Count - 1
                    Dim n = 3 + 3 * i
                    obj("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & w & " " & h & "] /Contents " & (n + 1) &
                        " 0 R /Resources << /XObject << /Im0 " & (n + 2) & " 0 R >> >> >>" & vbLf & "endobj" & vbLf)
                    Dim content = "q " & w & " 0 0 " & h & " 0 0 cm /Im0 Do Q"
                    obj("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream" & vbLf & "endobj" & vbLf)
                    Dim jpg As Byte()
                    Using ms As New MemoryStream
                        Pages(i).Save(ms, ImageFormat.Jpeg)
                        jpg = ms.ToArray()
                    End Using
                    obj("<< /Type /XObject /Subtype /Image /Width " & Pages(i).Width & " /Height " & Pages(i).Height &
                        " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & jpg.Length & " >>" & vbLf & "stream" & vbLf)
                    fs.Write(jpg, 0, jpg.Length)
                    put(vbLf & "endstream" & vbLf & "endobj" & vbLf)
                Next
                Dim xref = fs.Position
                put("xref" & vbLf & "0 " & (offsets.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each o In offsets
                    put(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                put("trailer" & vbLf & "<< /Size " & (offsets.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub
    End Class

    ''' <summary>Shows a document's pages one under another in a scrolling panel.</summary>
    Public Class Viewer
        Inherits UserControl
        Private ReadOnly panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = Color.DimGray}

        Public Sub New()
            Controls.Add(panel)
        End Sub

        Public WriteOnly Property Document As Document
            Set(value As Document)
                panel.Controls.Clear()
                For Each p In value.Pages
                    panel.Controls.Add(New PictureBox With {.Image = p, .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(10)})
                Next
            End Set
        End Property
    End Class

End Namespace
