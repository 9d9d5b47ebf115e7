' Combo box that accepts one typed character and owner-draws each list entry with its index in
' front, such as "2:B" for item B at index 2.
Imports System.Drawing
Imports System.Windows.Forms

Public Class InputCombobox
    Inherits ComboBox

    Protected Overrides Sub InitLayout()
        Me.MaxLength = 1
        Me.DropDownStyle = ComboBoxStyle.DropDown
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub

    Protected Overrides Sub OnDrawItem(e As System.Windows.Forms.DrawItemEventArgs)
        Dim bc As RectangleF
        Dim CurrentText As String
        ' Index -1 is the edit area with no list item, which shows the current Text instead.
        If e.Index > -1 Then
            CurrentText = e.Index.ToString & ":" & Me.Items(e.Index).ToString
        Else
            CurrentText = Me.Text
        End If
        bc.X = e.Bounds.X
        bc.Y = e.Bounds.Y
        bc.Width = e.Bounds.Width + 5
        bc.Height = e.Bounds.Height
        e.DrawBackground()
        e.Graphics.DrawString(CurrentText, e.Font, Brushes.Black, bc)
        e.DrawFocusRectangle()
    End Sub
End Class
