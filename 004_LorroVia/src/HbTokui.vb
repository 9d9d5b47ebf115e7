Option Strict Off
Option Explicit On

Imports DatabaseAccess

''' <summary>
''' Declares a public class that has no fields, properties or methods.
''' </summary>
Public Class HbTokui

End Class
