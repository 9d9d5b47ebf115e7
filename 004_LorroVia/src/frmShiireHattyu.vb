''' <summary>
''' Declares a public class that holds no fields, methods or behaviour.
''' </summary>
Public Class frmShiireHattyu

End Class
