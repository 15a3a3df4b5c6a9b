' Stand-in for the outside BtnCADISA.BotonEnviar control: a plain submit button (002 sets its
' Click handler and its onclick attribute, both of which Button already has).
Imports System.Web.UI.WebControls

Namespace BtnCADISA
    Public Class BotonEnviar
        Inherits Button
    End Class
End Namespace
