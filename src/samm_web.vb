Namespace Global.samm_web
    ''' <summary>
    ''' Base for user controls hosted by pop. The page links itself through a_obj_pop and hands over
    ''' the query-string parameter.
    ''' </summary>
    Public Class Componente
        Inherits UserControl

        Public a_obj_pop As pop

        ''' <summary>
        ''' Does nothing here. Overrides receive the "parametro" query value, which is passed only
        ''' on the first request and not on postbacks.
        ''' </summary>
        Public Overridable Sub s_establecerParametro(ByVal p_str As String)
        End Sub
    End Class

    Public Class pop
        Inherits Page

        Public Property a_str_parametro As String

        Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            ' The "control" query value names the .ascx file, so
            ' control=doc_pop_calcularInventario loads doc_pop_calcularInventario.ascx. That
            ' control must derive from Componente.
            Dim m_obj_componente As Componente = LoadControl(Request.QueryString("control") & ".ascx")
            m_obj_componente.a_obj_pop = Me
            ' The control is added on every request, postbacks included, so that it can restore
            ' state and handle events.
            Form.Controls.Add(m_obj_componente)
            If Not IsPostBack Then m_obj_componente.s_establecerParametro(Request.QueryString("parametro"))
        End Sub
    End Class

    Public Module web
        Public Function f_str_empresaActual() As String
            ' Returns the "empresa" app setting as a string.
            Return ConfigurationManager.AppSettings("empresa")
        End Function
    End Module
End Namespace
