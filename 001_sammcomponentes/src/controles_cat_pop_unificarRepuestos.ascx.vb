' Parses the received text parameter as an integer origin id and binds uni_unificar with it.
Imports samm_controles
Partial Class controles_cat_pop_unificarRepuestos
    Inherits Componente

    Public Overrides Sub s_establecerParametro(p_str As String)
        MyBase.s_establecerParametro(p_str)
        ' Int32.Parse throws on null, empty or non-numeric text, so binding is never reached then.
        uni_unificar.a_int_idOrigen = Int32.Parse(p_str)
        uni_unificar.s_enlazar()

    End Sub

End Class
