<%@ Page Language="C#" AutoEventWireup="false" Inherits="centro.verificar_usuario_selvoto" %>
