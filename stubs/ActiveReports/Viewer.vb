' Stand-in for the ActiveReports viewer control (DataDynamics.ActiveReports.Viewer.Viewer): shows the
' pages of its Document one under the other in a scrolling area, with a toolbar whose button prints
' them. Only the members the project calls; page rows/columns, table of contents and tab titles are
' kept as settings and not shown.
Namespace DataDynamics.ActiveReports.Viewer

    Public Enum ViewType
        Normal
    End Enum

    Public Class ReportViewer
        Public Property CurrentPage As Integer
        Public Property MultiplePageCols As Integer
        Public Property MultiplePageRows As Integer
        Public Property ViewType As ViewType
    End Class

    Public Class TableOfContents
        Public Property Text As String
        Public Property Width As Integer
    End Class

    Public Class Viewer
        Inherits Control

        Public ReadOnly Property ReportViewer As New ReportViewer
        Public ReadOnly Property TableOfContents As New TableOfContents
        Public ReadOnly Property Toolbar As New ToolStrip
        Public Property TabTitleLength As Integer

        Private ReadOnly _pagesArea As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.AppWorkspace}
        Private _document As Global.DataDynamics.ActiveReports.Document.Document

        Public Sub New()
            Controls.Add(_pagesArea)
            Controls.Add(Toolbar)
            Dim print As New ToolStripButton("印刷")
            AddHandler print.Click, Sub() If _document IsNot Nothing Then _document.Print(True, True, False)
            Toolbar.Items.Add(print)
        End Sub

        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return _document
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                _document = value
                ShowPages()
            End Set
        End Property

        Private Sub ShowPages()
            For Each c As Control In _pagesArea.Controls.Cast(Of Control)().ToList()
                c.Dispose()
            Next
            If _document Is Nothing Then Return
            Dim y As Integer = 10
            For Each p As Global.DataDynamics.ActiveReports.Document.Page In _document.Pages
                Dim box As New PictureBox With {.Image = p.ToImage(96), .SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(10, y)}
                _pagesArea.Controls.Add(box)
                y += box.Height + 10
            Next
        End Sub
    End Class

End Namespace
