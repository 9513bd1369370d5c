Namespace Global.capadatos
    Public Module datos
        ''' <summary>
        ''' Runs p_str_sql and returns every result row as a DataTable. With a transaction it uses
        ''' that transaction's connection and leaves it open. Without one it opens its own
        ''' connection and closes it afterwards.
        ''' </summary>
        Public Function f_dtt_ejecutar(ByVal p_obj_transaccion As DbTransaction, ByVal p_str_sql As String, ByVal ParamArray p_obj_valores() As Object) As DataTable
            ' The "samm" entry is read on every call, but it is only needed when no transaction is
            ' passed.
            Dim m_cfg As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("samm")
            Dim m_cnx As DbConnection = p_obj_transaccion?.Connection
            If m_cnx Is Nothing Then
                ' The factory comes from ProviderName, so whichever ADO.NET provider is configured
                ' is used.
                m_cnx = DbProviderFactories.GetFactory(m_cfg.ProviderName).CreateConnection()
                m_cnx.ConnectionString = m_cfg.ConnectionString
                m_cnx.Open()
            End If
            Dim m_cmd As DbCommand = m_cnx.CreateCommand()
            m_cmd.CommandText = p_str_sql
            m_cmd.Transaction = p_obj_transaccion
            ' Parameters are unnamed and added in argument order, so they bind to the ?
            ' placeholders left to right. For example, values 4, 1, 1 fill "set x = ? where id = ?
            ' and company = ?" in that order.
            For Each m_obj As Object In p_obj_valores
                Dim m_prm As DbParameter = m_cmd.CreateParameter()
                m_prm.Value = m_obj
                m_cmd.Parameters.Add(m_prm)
            Next
            Dim m_dtt As New DataTable
            ' For update, insert or delete statements the returned table is simply empty.
            m_dtt.Load(m_cmd.ExecuteReader())
            ' Only a connection opened here is closed, because a transaction's connection belongs
            ' to the caller.
            If p_obj_transaccion Is Nothing Then m_cnx.Close()
            Return m_dtt
        End Function
    End Module
End Namespace
