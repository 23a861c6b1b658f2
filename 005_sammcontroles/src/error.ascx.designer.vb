Partial Public Class controles_general_error

    '''<summary>
    '''Control ok.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ok As Global.controles.BotonImagen

    '''<summary>
    '''Control hprRecargar.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents hprRecargar As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''Control hprReingresar.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents hprReingresar As Global.System.Web.UI.WebControls.HyperLink
End Class
