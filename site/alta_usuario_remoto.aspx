<%@ Page Language="C#" AutoEventWireup="false" Inherits="centro.alta_usuario_remoto" %>
