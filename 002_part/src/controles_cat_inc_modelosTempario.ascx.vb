Imports capadatos.samm_datos

''' <summary>Lists the equipment models linked to a labour-time catalogue.</summary>
Public Class controles_cat_inc_modelosTempario
    Inherits System.Web.UI.UserControl

    Protected WithEvents grd_modelos As GridView

    Public Sub s_enlazar(ByVal p_int_idTempario As Integer)
        grd_modelos.DataSource = equ_modelo.f_dtt_modelosXtempario(p_int_idTempario)
        grd_modelos.DataBind()
    End Sub
End Class
