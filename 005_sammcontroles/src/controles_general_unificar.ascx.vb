Imports capadatos.samm_datos

''' <summary>Unifies a spare part (the origin) into another active one, chosen by the user.</summary>
Partial Public Class controles_general_unificar
    Inherits System.Web.UI.UserControl

    Protected WithEvents lbl_origen As Label
    Protected WithEvents ddl_destino As DropDownList
    Protected WithEvents btn_unificar As Button
    Protected WithEvents lbl_mensaje As Label

    Public Property a_int_idOrigen As Integer
        Get
            Return CInt(ViewState("a_int_idOrigen"))
        End Get
        Set(ByVal value As Integer)
            ViewState("a_int_idOrigen") = value
        End Set
    End Property

    ''' <summary>Shows the origin part and offers the other active parts to keep.</summary>
    Public Sub s_enlazar()
        Dim l_dtv As New DataView(cat_catalogo_repuesto.f_dtt_activos(), "id=" & a_int_idOrigen, "", DataViewRowState.CurrentRows)
        If l_dtv.Count > 0 Then lbl_origen.Text = l_dtv(0)("repuesto")
        l_dtv.RowFilter = "id<>" & a_int_idOrigen
        ddl_destino.DataSource = l_dtv
        ddl_destino.DataBind()
    End Sub

    Protected Sub btn_unificar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_unificar.Click
        cat_catalogo_repuesto.s_unificar(a_int_idOrigen, CInt(ddl_destino.SelectedValue))
        lbl_mensaje.Text = ddl_destino.SelectedItem.Text
    End Sub
End Class
