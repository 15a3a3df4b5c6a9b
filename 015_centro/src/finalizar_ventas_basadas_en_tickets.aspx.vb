' Per-page instance fields for OleDb access and SQL text, plus a centro.seguridad object created
' with each page instance.
Imports system.IO
Partial Public Class finalizar_ventas_basadas_en_tickets
	Inherits finalizar_ventas_basadas_en_tickets2
	Dim claseSeguridad As New centro.seguridad
	Dim strConexion As OleDb.OleDbConnection
	Dim adaptadorDatos As OleDb.OleDbDataAdapter
	Dim rcConsulta As OleDb.OleDbDataReader
	Dim cSQL As String

End Class
