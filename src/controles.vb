Namespace Global.controles
    ''' <summary>
    ''' Adds no members of its own, so it behaves as the inherited ImageButton.
    ''' </summary>
    Public Class BotonImagen
        Inherits System.Web.UI.WebControls.ImageButton
    End Class
End Namespace
