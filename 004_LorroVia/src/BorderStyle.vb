''' <summary>
''' Lists border line patterns, from no border through solid, dashed and dotted combinations.
''' </summary>
Public Enum BorderStyle
    None = 0
    Solid = 1
    Dash = 2
    Dot = 3
    DashDot = 4
    DashDotDot = 5

End Enum
