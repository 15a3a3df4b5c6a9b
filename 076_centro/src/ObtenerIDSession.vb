''' <summary>
''' The Tipo that Identificador.ObtenerIdentificador takes: Si (1) loads the session's identifier,
''' the value every other page passes.
''' </summary>
Public Enum ObtenerIDSession
    Si = 1
End Enum
