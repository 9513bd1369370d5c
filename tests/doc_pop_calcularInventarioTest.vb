' Needs ./start; empties the database.
Public Class doc_pop_calcularInventarioTest
    ''' <summary>
    ''' Every test requests this page, and parameter 50 reaches the hosted control's
    ''' s_establecerParametro.
    ''' </summary>
    Private Const a_str_url As String = "http://127.0.0.1:8080/pop.aspx?control=doc_pop_calcularInventario&parametro=50"
    Private ReadOnly a_web As New WebClient()

    Public Sub New()
        ' Points DataDirectory at src/App_Data, four levels above the test binaries' base
        ' directory.
        AppDomain.CurrentDomain.SetData("DataDirectory", AppDomain.CurrentDomain.BaseDirectory & "/../../../../src/App_Data/")
        ' xUnit creates a new instance for each test, so both tables are emptied before every
        ' test.
        f_dtt_ejecutar(Nothing, "delete from doc_itemDocumento; delete from cat_catalogo_bodega")
    End Sub

    ' The grid's rows as id/planned/adjustment.
    Private Function f_str_filas(ByVal p_str_html As String) As String
        ' For each row, captures the number after a "_id_N" element, then the value of the next
        ' text input (empty when it has no value attribute), then the number in the "Ajuste_N"
        ' element, giving output such as "1/2/0".
        Return String.Join(" ", Regex.Matches(p_str_html, "_id_\d+"">(\d+).*?text""(?: value=""(\d*)"")?.*?Ajuste_\d+"">(-?\d*)", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m_mch) m_mch.Result("$1/$2/$3")))
    End Function

    <Fact>
    Public Sub s_abrir_listaLosItemsActivos()
        ' Inserts five rows of six values each, and only the rows with ids 1 and 2 are expected in
        ' the grid.
        f_dtt_ejecutar(Nothing, "insert into doc_itemDocumento values (?,?,?,?,?,?), (?,?,?,?,?,?), (?,?,?,?,?,?), (?,?,?,?,?,?), (?,?,?,?,?,?)", 1, 1, 50, 1, 2, 0, 2, 1, 50, 1, 5, 0, 3, 1, 50, 0, 1, 0, 4, 1, 51, 1, 1, 0, 5, 2, 50, 1, 1, 0)
        Assert.Equal("1/2/0 2/5/0", f_str_filas(a_web.DownloadString(a_str_url)))
    End Sub

    <Fact>
    Public Sub s_aceptar_guardaYMuestraLosAjustes()
        f_dtt_ejecutar(Nothing, "insert into doc_itemDocumento values (?,?,?,?,?,?), (?,?,?,?,?,?), (?,?,?,?,?,?)", 1, 1, 50, 1, DBNull.Value, 2, 2, 1, 50, 1, DBNull.Value, 1, 3, 1, 50, 1, 7, 3)
        f_dtt_ejecutar(Nothing, "insert into cat_catalogo_bodega values (?,?,?,?)", 9, 1, 2, 10)
        Dim m_str_html As String = a_web.DownloadString(a_str_url)
        Dim m_col As New Specialized.NameValueCollection()
        ' Copies the hidden __ fields, such as __VIEWSTATE, so the server treats this post as a
        ' postback of the page.
        For Each m_mch As Match In Regex.Matches(m_str_html, "name=""(__\w+)""[^>]*value=""([^""]*)""")
            m_col(m_mch.Groups(1).Value) = m_mch.Groups(2).Value
        Next
        ' Matches the $-separated control names in document order. The first three are the rows'
        ' text boxes and the fourth is the image button.
        Dim m_mch_nombres As MatchCollection = Regex.Matches(m_str_html, "(?<=name="")\S+\$\w+")
        m_col(m_mch_nombres(0).Value) = "4"
        m_col(m_mch_nombres(1).Value) = "3"
        m_col(m_mch_nombres(2).Value) = ""
        ' A click on an image button is posted as name.x and name.y coordinates.
        m_col(m_mch_nombres(3).Value & ".x") = "1"
        m_col(m_mch_nombres(3).Value & ".y") = "1"
        Assert.Equal("1/4/6 2/3/-3 3//0", f_str_filas(Text.Encoding.UTF8.GetString(a_web.UploadValues(a_str_url, m_col))))
        ' Reads the saved values in row order. The blank third input leaves 7 unchanged.
        Assert.Equal({"4", "3", "7"}, f_dtt_ejecutar(Nothing, "select cantidad_planeado from doc_itemDocumento").Select().Select(Function(m_dtr) CStr(m_dtr(0))))
    End Sub
End Class
