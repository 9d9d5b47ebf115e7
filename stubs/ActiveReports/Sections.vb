' Stand-in for the ActiveReports sections (DataDynamics.ActiveReports: Section, Detail, PageHeader,
' PageFooter, GroupHeader, GroupFooter) and the Sections / Controls collections. A section raises
' Format when it is laid out and BeforePrint just before it is drawn. Only the members the project calls.
Imports System.Collections.ObjectModel

Namespace DataDynamics.ActiveReports

    Public MustInherit Class Section

        Public Event Format As EventHandler
        Public Event BeforePrint As EventHandler

        Public Property Name As String
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public Property BackColor As Color = Color.Transparent
        Public Property CanGrow As Boolean = True
        Public Property KeepTogether As Boolean
        Public ReadOnly Property Controls As ControlCollection

        ''' <summary>The report that holds the section.</summary>
        Friend Report As ActiveReport

        Protected Sub New()
            Controls = New ControlCollection(Me)
        End Sub

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnBeforePrint()
            RaiseEvent BeforePrint(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Enum ColumnDirection
        AcrossDown
    End Enum

    Public Class Detail
        Inherits Section

        Public Property ColumnCount As Integer = 1
        Public Property ColumnDirection As ColumnDirection
        Public Property ColumnSpacing As Single
        Public Property RepeatToFill As Boolean
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    ''' <summary>Starts a group each time the value of DataField (a field name or an "=" expression) changes.</summary>
    Public Class GroupHeader
        Inherits Section

        Public Property DataField As String = ""
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class SectionCollection
        Inherits Collection(Of Section)

        Private ReadOnly _report As ActiveReport

        Friend Sub New(ByVal report As ActiveReport)
            _report = report
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Section)
            item.Report = _report
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class ControlCollection
        Inherits Collection(Of ARControl)

        Private ReadOnly _section As Section

        Friend Sub New(ByVal section As Section)
            _section = section
        End Sub

        Public Sub AddRange(ByVal controls As ARControl())
            For Each c As ARControl In controls
                Add(c)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ARControl)
            item.Section = _section
            MyBase.InsertItem(index, item)
        End Sub
    End Class

End Namespace
