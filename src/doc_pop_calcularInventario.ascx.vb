' Shows the active items of one document in a grid so the user can enter planned quantities, save
' them and see each item's adjustment as stock minus planned. Setting the parameter stores the
' document id and loads the grid. On accept, each row is saved and its adjustment label is filled
' in.
Imports System.Data.Common
Imports System.Web.UI.WebControls
Imports samm_web
Imports samm_logica
Imports capadatos

Partial Class controles_doc_pop_calcularInventario
    Inherits Componente

#Region "Propiedades"
    ''' <summary>
    ''' Kept in ViewState so the id survives postbacks; it reads as 0 until set, since CInt of
    ''' Nothing is 0.
    ''' </summary>
    Public Property m_int_idDocumento() As Integer
        Get
            Return CInt(ViewState("m_int_idDocumento"))
        End Get
        Set(ByVal value As Integer)
            ViewState("m_int_idDocumento") = value
        End Set
    End Property
#End Region

    Public Overrides Sub s_establecerParametro(ByVal p_str As String)
        MyBase.s_establecerParametro(p_str)
        ' The parameter must be numeric text or CInt throws; the id is stored before loading
        ' because the grid's filter uses it.
        m_int_idDocumento = CInt(p_str)
        a_obj_pop.a_str_parametro = p_str
        s_funcionCargarGrilla()
    End Sub

    Public Sub s_funcionCargarGrilla()
        ' Only active items of this document and the current company are loaded.
        Dim m_dttLista As DataTable = samm_datos.doc_itemDocumento.f_dttdoc_itemDocumentos("active = 1 and id_documento=" & CStr(m_int_idDocumento), "", "", web.f_str_empresaActual())

        'inicializamos la columna a 0
        m_dttLista.Columns.Add(New DataColumn("cantidad_ajuste", GetType(Integer)) With {.DefaultValue = 0})

        grv_programacion.DataSource = m_dttLista
        grv_programacion.DataBind()
    End Sub

    Protected Sub bti_aceptar_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles bti_aceptar.Click
        Dim fila As GridViewRow
        Dim txt_cantidad_planeado As TextBox
        Dim lbl_cantidad_ajuste As Label
        Dim lbl_id As Label
        For Each fila In grv_programacion.Rows
            txt_cantidad_planeado = CType(fila.FindControl("txt_cantidadPlaneado"), TextBox)
            lbl_cantidad_ajuste = CType(fila.FindControl("lbl_cantidadAjuste"), Label)
            lbl_id = CType(fila.FindControl("lbl_id"), Label)

            If txt_cantidad_planeado.Text <> "" Then
                Dim itemEnDb As New samm_datos.doc_itemDocumento(CInt(lbl_id.Text), CInt(web.f_str_empresaActual()))
                itemEnDb.a_dbl_cantidadPlaneado = Convert.ToDouble(txt_cantidad_planeado.Text)
                itemEnDb.f_strActualizar(Nothing)


                ' Stock is looked up by the row's data key, and only the first matching row is
                ' used.
                Dim dttExistencia As DataTable = samm_datos.cat_catalogo_bodega.f_dttcat_catalogo_bodegas(" id_catalogo =" & CInt(grv_programacion.DataKeys(fila.RowIndex).Value).ToString(), "", "", web.f_str_empresaActual())
                If dttExistencia.Rows.Count > 0 Then
                    Dim existencia As Integer = CInt(dttExistencia.Rows(0).Item("existencia"))
                    ' For example, stock 12 and planned 5 show 7.
                    Dim resta As Double = existencia - itemEnDb.a_dbl_cantidadPlaneado
                    lbl_cantidad_ajuste.Text = resta.ToString
                Else
                    ' With no stock row, stock counts as 0, so planned 5 shows -5.
                    Dim existencia As Integer = 0
                    Dim resta As Double = existencia - itemEnDb.a_dbl_cantidadPlaneado
                    lbl_cantidad_ajuste.Text = resta.ToString
                End If

            End If
        Next
    End Sub

End Class
