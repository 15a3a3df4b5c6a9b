<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="menu_conductores_remoto.aspx.vb" Inherits="centro.remoto_conductoresremoto_menu_conductores_remoto" %>
<HTML>
	<HEAD>
		
	</HEAD>
	<body>
		<%
		   response.write("<br /><br /><br /><div id=""Div1"" style=""LEFT: 130px; POSITION: absolute; TOP: 50px""><img src=""/centro/design/radeccentro2.gif""></div>")
		
		if Request("mensaje") = "1" then
			%>
<script language="javascript"> 
	var direccion,pag;
 	var xMax = screen.width, yMax = screen.height;
 	var xOffset = (xMax - 400)/2, yOffset = (yMax - 300)/2; 	
      direccion="mensaje1=<%=Session("mensaje1")%>&mensaje2=<%=Session("mensaje2")%>&mensaje3=<%=Session("mensaje3")%>&mensaje4=<%=Session("mensaje4")%>";
      pag=window.showModalDialog('/centro/comunes/mensajes.asp?'+direccion,'message','dialogHeight: 350px; dialogWidth: 350px; dialogTop: 150px; dialogLeft: 150px; edge: Sunken; center: Yes; help: No; resizable: No; status: No;'); 
</script>
<%
		end if
		
		if request("abandon") = "1" then
			session("Empresa_Remoto") = -1
			Session("Depto_Remoto") = -1
			Session("Action") = "selvoto_remoto.aspx?algo=0"
		end if
		
		if request("abandon_depto") = "1" then
			Session("Depto_Remoto") = -1
			Session("Action") = "selvoto_remoto.aspx?algo=0"
		end if
		%>
		<form name="forma" id="forma" action="selvoto.aspx" method="post">
			<input type="hidden" name="CRFC" value="<%=Server.HtmlEncode(Request("CRFC"))%>"> <input type="hidden" name="CCodAccesoRem" value="<%=Server.HtmlEncode(Request("CCodAccesoRem"))%>">
<% If Session("Empresa_Remoto") <= 0 Then %>
		</form>
	<script language= jscript>
	/*
	if (confirm(" Usted ha Seleccionado \n Consultar Radares Nuevamente"))
	{
		//document.forma.action="<%=Session("Action")%>&Bandera=1"
		document.forma.submit();
	}
	else
	{
		location='/centro/comunes/salir.asp';
	}*/
	</script>
	<% End If %>
	</body>
</HTML>
