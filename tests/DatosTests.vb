Imports Xunit

''' <summary>
''' Shares the "sitio" collection, so these run one after another with the other site classes.
''' </summary>
<Collection("sitio")>
Public Class DatosTests

    <Fact>
    Public Sub CamposDeLaOTSoloParaElTipo2()
        Dim l_dtt As DataTable = camposRequeridos.f_dtt_document(2)
        ' Type 2 gives three required fields: two on doc_documento and one on doc_documento.ot,
        ' compared after sorting by table.
        Assert.Equal({"doc_documento", "doc_documento", "doc_documento.ot"}, (From r In l_dtt.Rows.Cast(Of DataRow)() Select t = CStr(r("tabla")) Order By t).ToArray())
        ' Type 1 gives a table with no columns at all, not just no rows.
        Assert.Equal(0, camposRequeridos.f_dtt_document(1).Columns.Count)
    End Sub

    <Fact>
    Public Sub CamposDeCotizacionOrdenadosPorColumnaSeaCualSeaElTipo()
        Dim l_dtt As DataTable = camposRequeridosCoti.f_dtt_document(7)
        ' Quotation fields come back in column order: fecha, prefijo, valor.
        Assert.Equal({"fecha", "prefijo", "valor"}, (From r In l_dtt.Rows.Cast(Of DataRow)() Select CStr(r("columna"))).ToArray())
    End Sub

    <Fact>
    Public Sub TextoDeAyudaDeUnCampo()
        Assert.Equal("Dirección del sitio web del tercero.", Global.Resources.res_campoAyuda.ter_tercero_website)
    End Sub
End Class
