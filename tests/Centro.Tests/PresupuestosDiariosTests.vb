' 070: jalvero/configuracion/presupuestos/presupuestos.aspx (C#) runs ProcesosDiarios: the budgets whose period starts
' today begin again, and the page goes on to the menu.
<Collection("sitio")>
Public Class PresupuestosDiariosTests
    Private ReadOnly S As Sitio
    Private Const Pagina As String = "jalvero/configuracion/presupuestos/presupuestos.aspx"

    Public Sub New(sitio As Sitio)
        S = sitio
    End Sub

    Private Function Conductor(tipoPeriodo As Integer, tipoSaldo As Integer) As Integer
        Return CInt(S.Valor("Insert TConductores(NumEmpresa, Nombre, TipoPeriodo, TipoSaldo, CargaMaxPeriodo, CreditoMax, VentasUltimoPeriodo) " &
                            "Values(0, 'PRESUPUESTO', @p0, @p1, 500, 120, 7) Select @@IDENTITY", tipoPeriodo, tipoSaldo))
    End Function

    Private Function Saldos(num As Integer) As String
        Return CStr(S.Valor("Select Str(CreditoMax, 4) + Str(VentasUltimoPeriodo, 4) From TConductores Where NumConductor = @p0", num))
    End Function

    ' A fixed daily budget starts again from its amount; what was used becomes the last period's sales. The hour
    ' set in the centre's configuration (005) stays.
    <Fact>
    Public Sub AbrirReiniciaLosPresupuestosDelDia()
        Dim fijo = Conductor(1, 1)
        Dim hora = S.Valor("Select HoraActPresupuestos From TCentrosSelvoto Where NumCentro = 1")
        Dim b = New Navegador(S)
        b.Abrir(Pagina)
        Assert.Equal("/centro/selvoto.asp?mensaje=1", b.Redireccion)
        Assert.Equal(" 500 380", Saldos(fijo))
        Assert.Equal(hora, S.Valor("Select HoraActPresupuestos From TCentrosSelvoto Where NumCentro = 1"))
    End Sub

    ' A cumulative budget adds the period's amount; a free balance and a budget with no period stay as they were.
    <Fact>
    Public Sub AcumulableSumaYLibreOSinPeriodoNoCambian()
        Dim acumulable = Conductor(1, 2)
        Dim libre = Conductor(1, 0)
        Dim sinPeriodo = Conductor(0, 1)
        Call New Navegador(S).Abrir(Pagina)
        Assert.Equal(" 620 380", Saldos(acumulable))
        Assert.Equal(" 120   7", Saldos(libre))
        Assert.Equal(" 120   7", Saldos(sinPeriodo))
    End Sub
End Class
