Imports capadatos.samm_datos

''' <summary>
''' Searches a table or view (a_str_tabla, set in the markup that places the control) by name
''' under a_str_filtros, and lets the user tick several rows; seleccionar then gives their a_str_campo.
''' </summary>
Partial Public Class controles_general_busquedaAvanzadaMultiple
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Raised only by btn_seleccionar; a handler reads TextoSeleccionado to get the ticked values.
    ''' </summary>
    Public Event seleccionar(ByVal sender As Object, ByVal e As System.EventArgs)

    Protected WithEvents txt_buscar As TextBox
    Protected WithEvents btn_buscar As Button
    Protected WithEvents chl_resultados As CheckBoxList
    Protected WithEvents btn_seleccionar As Button

    ''' <summary>
    ''' A plain property, not kept in ViewState, so it holds only what was set during the current
    ''' request.
    ''' </summary>
    Public Property a_str_tabla As String

    ''' <summary>
    ''' Kept in ViewState so it survives postbacks; it is both the selected column and the checkbox
    ''' list's value field.
    ''' </summary>
    Public Property a_str_campo As String
        Get
            Return CStr(ViewState("a_str_campo"))
        End Get
        Set(ByVal value As String)
            ViewState("a_str_campo") = value
        End Set
    End Property

    Public Property a_str_filtros As String
        Get
            Return CStr(ViewState("a_str_filtros"))
        End Get
        Set(ByVal value As String)
            ViewState("a_str_filtros") = value
        End Set
    End Property

    ''' <summary>The ticked values joined by "|".</summary>
    Public ReadOnly Property TextoSeleccionado As String
        Get
            ' With the values "7" and "9" ticked this gives "7|9"; with none ticked it gives "".
            Return String.Join("|", f_lst_seleccionados())
        End Get
    End Property

    Private Function f_lst_seleccionados() As List(Of String)
        Dim l_lst As New List(Of String)
        ' Values come out in the list's own order, not in the order the boxes were ticked.
        For Each l_itm As ListItem In chl_resultados.Items
            If l_itm.Selected Then l_lst.Add(l_itm.Value)
        Next
        Return l_lst
    End Function

    Protected Sub btn_buscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_buscar.Click
        chl_resultados.DataValueField = a_str_campo
        ' With tabla "t", campo "id", filtros "x=1" and the text "ana", the query is "select
        ' nombre, id from t where x=1 and nombre like @p0 order by nombre" with @p0="%ana%". An
        ' empty filter drops the "and", and an empty text matches every non-null name.
        chl_resultados.DataSource = tablas.f_dtt_ejecutarcomando("select nombre, " & a_str_campo & " from " & a_str_tabla & " where " & IIf(a_str_filtros = "", "", a_str_filtros & " and ") & "nombre like @p0 order by nombre", "%" & txt_buscar.Text & "%")
        chl_resultados.DataBind()
    End Sub

    Protected Sub btn_seleccionar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_seleccionar.Click
        RaiseEvent seleccionar(Me, e)
    End Sub
End Class
