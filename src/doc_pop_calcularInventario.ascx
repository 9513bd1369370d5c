<%@ Control Language="VB" AutoEventWireup="false" Inherits="samm_componentes.controles_doc_pop_calcularInventario" %>
<%@ Register TagPrefix="cc" Namespace="controles" Assembly="sammcomponentes" %>
<div id="contenido_grilla" runat="server">
<asp:GridView ID="grv_programacion" runat="server" AutoGenerateColumns="false" DataKeyNames="id_catalogo"><Columns>
<asp:TemplateField><ItemTemplate><asp:Label ID="lbl_id" runat="server" Text='<%# Eval("id") %>' /></ItemTemplate></asp:TemplateField>
<asp:TemplateField><ItemTemplate><asp:TextBox ID="txt_cantidadPlaneado" runat="server" Text='<%# Eval("cantidad_planeado") %>' /></ItemTemplate></asp:TemplateField>
<asp:TemplateField><ItemTemplate><asp:Label ID="lbl_cantidadAjuste" runat="server" Text='<%# Eval("cantidad_ajuste") %>' /></ItemTemplate></asp:TemplateField>
</Columns></asp:GridView>
</div>
<asp:Panel ID="pnl_inventario" runat="server"><cc:BotonImagen ID="bti_aceptar" runat="server" AlternateText="Aceptar" /></asp:Panel>
