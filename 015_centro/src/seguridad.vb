''' <summary>
''' The security class finalizar_ventas_basadas_en_tickets keeps a field of; the page calls none of its members.
''' </summary>
Public Class seguridad
End Class
