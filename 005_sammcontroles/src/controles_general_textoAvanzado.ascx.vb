''' <summary>A multi-line text box.</summary>
Partial Public Class controles_general_textoAvanzado
    Inherits System.Web.UI.UserControl

    Protected WithEvents txt_texto As TextBox

    ''' <summary>
    ''' Reads and writes the inner box directly, so the value is whatever the box holds after its
    ''' postback.
    ''' </summary>
    Public Property Texto As String
        Get
            Return txt_texto.Text
        End Get
        Set(ByVal value As String)
            txt_texto.Text = value
        End Set
    End Property
End Class
