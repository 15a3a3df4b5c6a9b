<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="menu_vehiculos_remoto.aspx.vb" Inherits="centro.remoto_vehiculosremoto_menu_vehiculos_remoto" %>

<HTML>
	<HEAD>
		
		
	</HEAD>
	<body>
		<br /><br /><br /><div id="Div1" style="LEFT: 130px; POSITION: absolute; TOP: 50px"><img src="/centro/design/radeccentro2.gif"></div>

<%
			If Request("mensaje") = "1" Then %><script language="javascript"> 
	var direccion,pag;
 	var xMax = screen.width, yMax = screen.height;
 	var xOffset = (xMax - 400)/2, yOffset = (yMax - 300)/2; 	
      direccion="mensaje1=<%=Session("mensaje1")%>&mensaje2=<%=Session("mensaje2")%>&mensaje3=<%=Session("mensaje3")%>&mensaje4=<%=Session("mensaje4")%>";
      pag=window.showModalDialog('/centro/comunes/mensajes.asp?'+direccion,'message','dialogHeight: 350px; dialogWidth: 350px; dialogTop: 150px; dialogLeft: 150px; edge: Sunken; center: Yes; help: No; resizable: No; status: No;'); 
</script><%		
			End if
		
		 If Request("abandon") = "1" Then 
	   		Session("Empresa_Remoto") = -1 
	   		Session("Depto_Remoto") = -1
	   		Session("Action") = "selvoto_remoto.aspx?algo=0" 
  		End If
  		
  		 If Request("abandon_depto") = "1" Then 
	   		Session("Depto_Remoto") = -1
	   		Session("Action") = "selvoto_remoto.aspx?algo=0" 
  		 End If
  		
		%>
		<form name="forma" id="forma" action="selvoto.aspx" method="post">
			<input type="hidden" name="CRFC" value="<%=Server.HtmlEncode(Request("CRFC"))%>"> <input type="hidden" name="CCodAccesoRem" value="<%=Server.HtmlEncode(Request("CCodAccesoRem"))%>">
<%if Session("Empresa_Remoto")<=0 Then %>
			
			</form>
		
		<SCRIPT LANGUAGE="javascript">
		 	/*window.alert('No ha seleccionado Empresa, Departamento Necesita Reiniciar Sesión');
	if(confirm('Desea Desbloquear Sesión'))
	{
		location="/action/unlock.asp?Empresa=&Next="<%=Session("Action")%>&Bandera=1"
		document.forma.submit();
	}
	else
	{
		location='/centro/comunes/salir.asp';
	}*/
	</script>
<%End if %>
		
		

	</body>
</HTML>
