Option Strict Off
Option Explicit On

''' <summary>
''' Exposes a single Add method; since its body never assigns a result, every call returns Boolean's
''' default, False.
''' </summary>
Public Class HbUriage
    Public Function Add() As Boolean

    End Function
End Class
