Namespace Global.samm_logica.samm_datos
    ''' <summary>
    ''' Wraps one doc_itemDocumento row, keyed by id and company. Only cantidad_planeado is loaded
    ''' and written back.
    ''' </summary>
    Public Class doc_itemDocumento
        Public a_dbl_cantidadPlaneado As Double
        Private a_int_id, a_int_empresa As Integer

        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_empresa As Integer)
            a_int_id = p_int_id
            a_int_empresa = p_int_empresa
            ' Rows(0) requires the id and company pair to exist in the table.
            Dim m_obj As Object = f_dtt_ejecutar(Nothing, "select cantidad_planeado from doc_itemDocumento where id = ? and company = ?", p_int_id, p_int_empresa).Rows(0)(0)
            ' A database null leaves a_dbl_cantidadPlaneado at 0. Any other value is converted
            ' implicitly to Double.
            If Not IsDBNull(m_obj) Then a_dbl_cantidadPlaneado = m_obj
        End Sub

        ''' <summary>
        ''' Returns one company's rows that match a raw SQL filter. The filter is wrapped in
        ''' parentheses, so "id = 1 or id = 2" becomes "company = ? and (id = 1 or id = 2)" and an
        ''' OR cannot escape the company condition. An empty p_str_orden omits the order by clause.
        ''' </summary>
        Public Shared Function f_dttdoc_itemDocumentos(ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_extra As String, ByVal p_int_empresa As Integer) As DataTable
            Return f_dtt_ejecutar(Nothing, "select * from doc_itemDocumento where company = ? and (" & p_str_filtro & ")" & If(p_str_orden = "", "", " order by " & p_str_orden), p_int_empresa)
        End Function

        ''' <summary>
        ''' Writes the current a_dbl_cantidadPlaneado back inside the caller's transaction, or on
        ''' its own connection when Nothing is passed, and returns an empty string.
        ''' </summary>
        Public Function f_strActualizar(ByVal p_obj_transaccion As DbTransaction) As String
            f_dtt_ejecutar(p_obj_transaccion, "update doc_itemDocumento set cantidad_planeado = ? where id = ? and company = ?", a_dbl_cantidadPlaneado, a_int_id, a_int_empresa)
            Return ""
        End Function
    End Class

    Public Class cat_catalogo_bodega
        ''' <summary>
        ''' Uses the same filter wrapping and optional ordering as f_dttdoc_itemDocumentos, applied
        ''' to cat_catalogo_bodega.
        ''' </summary>
        Public Shared Function f_dttcat_catalogo_bodegas(ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_extra As String, ByVal p_int_empresa As Integer) As DataTable
            Return f_dtt_ejecutar(Nothing, "select * from cat_catalogo_bodega where company = ? and (" & p_str_filtro & ")" & If(p_str_orden = "", "", " order by " & p_str_orden), p_int_empresa)
        End Function
    End Class
End Namespace
