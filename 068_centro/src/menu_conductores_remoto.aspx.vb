Partial Class remoto_conductoresremoto_menu_conductores_remoto
    Inherits System.Web.UI.Page


End Class
