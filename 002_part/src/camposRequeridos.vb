' Each class fetches, from the _columnas table, the rows filed under one document kind's table
' name together with the rows filed under the shared 'doc_documento' name, and returns them as a
' DataTable. The query runs through tablas.f_dtt_ejecutarcomando. Only camposRequeridos and
' camposRequeridosSol read tipoDocumento. The other classes ignore it and always run their query.
Imports capaDatos.samm_datos


Public Class camposRequeridos
    ''' <summary>
    ''' Only tipoDocumento = 2 runs the query. Any other value returns the empty, column-less
    ''' DataTable created below. There is no ORDER BY here, so row order is whatever the database
    ''' returns.
    ''' </summary>
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable
        If tipoDocumento = 2 Then
            '//SERVICIO TECNICO
            dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.ot' OR tabla = 'doc_documento'")
        End If
        Return dtt_documento
    End Function

End Class

Public Class camposRequeridosSol
    ''' <summary>
    ''' Only tipoDocumento = 1 runs the query. Otherwise the caller gets an empty DataTable with no
    ''' columns.
    ''' </summary>
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable
        If tipoDocumento = 1 Then
            '//VENTAS
            dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.solicitud' OR tabla = 'doc_documento' ORDER BY columna")
        End If
        Return dtt_documento
    End Function

End Class

Public Class camposRequeridosCoti
    ''' <summary>
    ''' tipoDocumento is never read, so every call returns the cotizacion rows plus the general
    ''' rows.
    ''' </summary>
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable

        '//VENTAS
        dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.cotizacion' OR tabla = 'doc_documento' ORDER BY columna")

        Return dtt_documento
    End Function

End Class

Public Class camposRequeridosGasto
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable

        ' Same union as the classes above, here with the gasto rows.
        dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.gasto' OR tabla = 'doc_documento' ORDER BY columna")

        Return dtt_documento
    End Function

End Class

Public Class camposRequeridosRequi
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable

        dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.requisicion' OR tabla = 'doc_documento' ORDER BY columna")

        Return dtt_documento
    End Function

End Class


Public Class camposRequeridosEntrada
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable

        ' The DataTable created above is discarded and replaced by the query result.
        dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.entrada' OR tabla = 'doc_documento' ORDER BY columna")

        Return dtt_documento
    End Function

End Class

Public Class camposRequeridosSalida
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable

        dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.salida' OR tabla = 'doc_documento' ORDER BY columna")

        Return dtt_documento
    End Function

End Class

Public Class camposRequeridosOC
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable

        ' The ordenCompra value is matched exactly as written, including its capitalisation,
        ' against the tabla column.
        dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.ordenCompra' OR tabla = 'doc_documento' ORDER BY columna")

        Return dtt_documento
    End Function

End Class

Public Class camposRequeridosTras
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable

        dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.traslado' OR tabla = 'doc_documento' ORDER BY columna")

        Return dtt_documento
    End Function

End Class

Public Class camposRequeridosAlqui
    Public Shared Function f_dtt_document(ByVal tipoDocumento As Integer) As DataTable
        Dim dtt_documento As New DataTable

        ' Like the other classes that ignore tipoDocumento, the result depends only on the
        ' _columnas contents.
        dtt_documento = tablas.f_dtt_ejecutarcomando("select * from _columnas where tabla = 'doc_documento.alquiler' OR tabla = 'doc_documento' ORDER BY columna")

        Return dtt_documento
    End Function

End Class
