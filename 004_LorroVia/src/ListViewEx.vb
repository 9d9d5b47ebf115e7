' List view that exposes DoubleBuffered as a designer-visible property. Setting it True turns on
' the base ListView's non-public DoubleBuffered through reflection; setting it False only updates
' the stored flag and leaves buffering as it was.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection
Public Class ListViewEx
    Inherits ListView
    Private _DoubleBuffered As Boolean

    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue("False")> _
    Public Property DoubleBuffered() As Boolean
        Get
            Return _DoubleBuffered
        End Get
        Set(ByVal value As Boolean)
            _DoubleBuffered = value
            If value Then
                Dim pi As PropertyInfo
                Dim t As Type = GetType(System.Windows.Forms.ListView)
                pi = t.GetProperty( _
                    "DoubleBuffered", BindingFlags.NonPublic Or _
                        BindingFlags.Instance)
                pi.SetValue(Me, True, Nothing)
            End If
        End Set
    End Property

End Class
