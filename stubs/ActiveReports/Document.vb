' Stand-in for the ActiveReports document (DataDynamics.ActiveReports.Document: Document, Page,
' Printer, PageOrientation). A Page keeps what a report run drew on it (sizes in inches) and draws it
' again onto any Graphics: the Viewer's page images and the printer's pages through
' System.Drawing.Printing. Only the members the project calls.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace DataDynamics.ActiveReports.Document

    Public Enum PageOrientation
        Portrait
        Landscape
    End Enum

    Public Class Printer
        Public ReadOnly Property PrinterSettings As New PrinterSettings

        ''' <summary>An empty name keeps the default printer.</summary>
        Public Property PrinterName As String
            Get
                Return PrinterSettings.PrinterName
            End Get
            Set(ByVal value As String)
                If Not String.IsNullOrEmpty(value) Then PrinterSettings.PrinterName = value
            End Set
        End Property
    End Class

    Public Class Document
        Public Property Name As String
        Public ReadOnly Property Printer As New Printer
        ''' <summary>The pages of the last run.</summary>
        Friend ReadOnly Property Pages As New List(Of Page)

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        ''' <summary>
        ''' Prints the pages on Printer, after a print dialog when asked. Returns False when the dialog is
        ''' cancelled. The stand-in prints on the calling thread and shows no status dialog.
        ''' </summary>
        Public Function Print(ByVal showPrintDialog As Boolean, ByVal showStatusDialog As Boolean, ByVal usePrintingThread As Boolean) As Boolean
            Using pd As New PrintDocument()
                pd.DocumentName = Name
                pd.PrinterSettings = Printer.PrinterSettings
                If showPrintDialog Then
                    Using dlg As New PrintDialog() With {.Document = pd, .UseEXDialog = True}
                        If dlg.ShowDialog() <> DialogResult.OK Then Return False
                    End Using
                End If
                Dim index As Integer = 0
                ' Mono takes paper and orientation only from the document's DefaultPageSettings, not per
                ' page (QueryPageSettings): the pages of a run share one size.
                If Pages.Count > 0 Then
                    Dim p As Page = Pages(0)
                    pd.DefaultPageSettings.Landscape = p.Width > p.Height
                    pd.DefaultPageSettings.PaperSize = New PaperSize(Name, CInt(Math.Min(p.Width, p.Height) * 100), CInt(Math.Max(p.Width, p.Height) * 100))
                End If
                AddHandler pd.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        ' In points: Mono's printing places text drawn in pixels as if the numbers were points.
                        e.Graphics.PageUnit = GraphicsUnit.Point
                        e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX * 72 / 100, -e.PageSettings.HardMarginY * 72 / 100)
                        Pages(index).Draw(e.Graphics, 72)
                        index += 1
                        e.HasMorePages = index < Pages.Count
                    End Sub
                If Pages.Count > 0 Then pd.Print()
            End Using
            Return True
        End Function

        ''' <summary>Drops the pages of the last run.</summary>
        Public Sub Dispose()
            Pages.Clear()
        End Sub
    End Class

    ''' <summary>One page of a run: its size and the drawing done on it.</summary>
    Public Class Page
        ''' <summary>Font for MeasureText.</summary>
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 10)

        Friend ReadOnly Width As Single
        Friend ReadOnly Height As Single
        ''' <summary>The texts drawn on the page, in drawing order.</summary>
        Friend ReadOnly Texts As New List(Of String)
        ''' <summary>The sections the run placed on the page.</summary>
        Friend ReadOnly Placements As New List(Of Placement)
        Private ReadOnly _draws As New List(Of Action(Of Graphics, Single))

        Public Sub New()
            Me.New(8.5F, 11)
        End Sub

        Friend Sub New(ByVal width As Single, ByVal height As Single)
            Me.Width = width : Me.Height = height
        End Sub

        ''' <summary>Size of the text in Font, in inches.</summary>
        Public Function MeasureText(ByVal text As String) As SizeF
            Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp), f As Font = PixelFont(Font, 96)
                Dim s As SizeF = g.MeasureString(text, f)
                Return New SizeF(s.Width / 96, s.Height / 96)
            End Using
        End Function

        ''' <summary>Draws the page onto g in its page unit, at dpi units per inch.</summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal dpi As Single)
            For Each d As Action(Of Graphics, Single) In _draws
                d(g, dpi)
            Next
        End Sub

        ''' <summary>The page as an image at dpi pixels per inch, on white.</summary>
        Friend Function ToImage(ByVal dpi As Single) As Bitmap
            Dim bmp As New Bitmap(CInt(Width * dpi), CInt(Height * dpi))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                Draw(g, dpi)
            End Using
            Return bmp
        End Function

        Friend Sub DrawText(ByVal text As String, ByVal r As RectangleF, ByVal font As Font, ByVal color As Color,
                            ByVal align As StringAlignment, ByVal valign As StringAlignment, ByVal wrap As Boolean)
            If String.IsNullOrEmpty(text) Then Return
            Texts.Add(text)
            ' The font's name, size and style are kept, not the font: a report may dispose its fonts once it has run.
            Dim family As String = font.FontFamily.Name, points As Single = font.SizeInPoints, style As FontStyle = font.Style
            _draws.Add(Sub(g, dpi)
                           Using f As New Font(family, points * dpi / 72, style, GraphicsUnit.Pixel), b As New SolidBrush(color), sf As New StringFormat()
                               sf.Alignment = align
                               sf.LineAlignment = valign
                               If Not wrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                               g.DrawString(text, f, b, Scale(r, dpi), sf)
                           End Using
                       End Sub)
        End Sub

        Friend Sub DrawLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal weight As Single, ByVal color As Color)
            _draws.Add(Sub(g, dpi)
                           Using p As New Pen(color, Math.Max(1, weight * dpi / 96))
                               g.DrawLine(p, x1 * dpi, y1 * dpi, x2 * dpi, y2 * dpi)
                           End Using
                       End Sub)
        End Sub

        Friend Sub FillRect(ByVal r As RectangleF, ByVal color As Color)
            _draws.Add(Sub(g, dpi)
                           Using b As New SolidBrush(color)
                               g.FillRectangle(b, Scale(r, dpi))
                           End Using
                       End Sub)
        End Sub

        Friend Sub DrawRect(ByVal r As RectangleF, ByVal weight As Single, ByVal color As Color)
            _draws.Add(Sub(g, dpi)
                           Using p As New Pen(color, Math.Max(1, weight * dpi / 96))
                               Dim s As RectangleF = Scale(r, dpi)
                               g.DrawRectangle(p, s.X, s.Y, s.Width, s.Height)
                           End Using
                       End Sub)
        End Sub

        ''' <summary>A rectangle with rounded corners (radius in inches), filled and outlined where the colours are not transparent.</summary>
        Friend Sub DrawShape(ByVal r As RectangleF, ByVal radius As Single, ByVal fill As Color, ByVal line As Color)
            _draws.Add(Sub(g, dpi)
                           Dim s As RectangleF = Scale(r, dpi)
                           Dim d As Single = Math.Min(radius * dpi * 2, Math.Min(s.Width, s.Height))
                           Using path As New GraphicsPath()
                               If d > 0 Then
                                   path.AddArc(s.X, s.Y, d, d, 180, 90)
                                   path.AddArc(s.Right - d, s.Y, d, d, 270, 90)
                                   path.AddArc(s.Right - d, s.Bottom - d, d, d, 0, 90)
                                   path.AddArc(s.X, s.Bottom - d, d, d, 90, 90)
                                   path.CloseFigure()
                               Else
                                   path.AddRectangle(s)
                               End If
                               If fill.A > 0 Then
                                   Using b As New SolidBrush(fill)
                                       g.FillPath(b, path)
                                   End Using
                               End If
                               If line.A > 0 Then
                                   Using p As New Pen(line)
                                       g.DrawPath(p, path)
                                   End Using
                               End If
                           End Using
                       End Sub)
        End Sub

        Private Shared Function Scale(ByVal r As RectangleF, ByVal dpi As Single) As RectangleF
            Return New RectangleF(r.X * dpi, r.Y * dpi, r.Width * dpi, r.Height * dpi)
        End Function

        ''' <summary>The font sized in pixels for dpi: fonts in points are not scaled reliably on every Graphics.</summary>
        Private Shared Function PixelFont(ByVal f As Font, ByVal dpi As Single) As Font
            Return New Font(f.FontFamily, f.SizeInPoints * dpi / 72, f.Style, GraphicsUnit.Pixel)
        End Function
    End Class

End Namespace
