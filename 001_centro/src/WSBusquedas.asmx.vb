Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Script.Services
Imports System.Data

<System.Web.Script.Services.ScriptService()> _
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")> _
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class WSBusquedas
    Inherits System.Web.Services.WebService

    ''' <summary>
    ''' Returns "Valor,Texto" strings for companies whose RazonSocial contains prefixText, skipping
    ''' NumEmpresa 0 or below and rows marked 'BORRADO.'. Doubling quotes keeps "O'Neil" inside the
    ''' literal as "O''Neil". When the first table has no rows, items stays Nothing and is returned
    ''' as such.
    ''' </summary>
    <WebMethod()> _
    Function BuscarEmpresa(ByVal prefixText As String, ByVal count As Integer) As String()
        Dim CB As ClassBusquedas = New ClassBusquedas
        Dim DS As DataSet
        DS = CB.Buscar("Select NumEmpresa as Valor, RazonSocial as Texto From TEmpresas Where NumEmpresa > 0 and Siglas <> 'BORRADO.' and RazonSocial Like '%" & prefixText.Trim().Replace("'", "''") & "%' Order by RazonSocial ", prefixText)
        Dim items As String() = Nothing
        Dim i As Integer

        For i = 0 To DS.Tables(0).Rows.Count - 1
            If items Is Nothing Then
                ' The array grows by one slot per row, so items(i) always has room.
                Array.Resize(items, 1)
            Else
                Array.Resize(items, items.Length + 1)
            End If
            items(i) = DS.Tables(0).Rows(i).Item("Valor").ToString + "," + DS.Tables(0).Rows(i).Item("Texto").ToString.Trim
        Next

        Return items

    End Function
End Class
