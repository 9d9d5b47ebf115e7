''' <summary>
''' Implementers must supply two parameterless Boolean-returning functions and one parameterless
''' Close subroutine that returns nothing.
''' </summary>
Public Interface IHtInterfase
    Function DataBackUp() As Boolean
    Function Delete() As Boolean
    Sub Close()
End Interface
