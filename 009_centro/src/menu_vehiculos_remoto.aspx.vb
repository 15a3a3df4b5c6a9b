Imports Msgbox
Partial Public Class remoto_vehiculosremoto_menu_vehiculos_remoto
	Inherits System.Web.UI.Page 
End Class
