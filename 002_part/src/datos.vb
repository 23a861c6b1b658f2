Imports System.Configuration
Imports System.Data.Common

Namespace capadatos.samm_datos

    ''' <summary>
    ''' Runs SQL through the ADO.NET provider named by the "samm" connection string in web.config.
    ''' Values go in as parameters @p0, @p1, ... in the order given.
    ''' </summary>
    Public Class tablas
        Public Shared Function f_dtt_ejecutarcomando(ByVal p_str_sql As String, ByVal ParamArray p_obj_valores() As Object) As DataTable
            ' With no "samm" entry in the connection strings, this is Nothing and the next line
            ' throws.
            Dim l_cfg As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("samm")
            Dim l_fab As DbProviderFactory = DbProviderFactories.GetFactory(l_cfg.ProviderName)
            Using l_cnn As DbConnection = l_fab.CreateConnection()
                l_cnn.ConnectionString = l_cfg.ConnectionString
                Dim l_cmd As DbCommand = l_fab.CreateCommand()
                l_cmd.Connection = l_cnn
                l_cmd.CommandText = p_str_sql
                For i As Integer = 0 To p_obj_valores.Length - 1
                    Dim l_par As DbParameter = l_fab.CreateParameter()
                    ' The name is the only link between a value and its placeholder, so the SQL
                    ' text must use @p0 for the first value, @p1 for the second, and so on.
                    l_par.ParameterName = "@p" & i
                    l_par.Value = p_obj_valores(i)
                    l_cmd.Parameters.Add(l_par)
                Next
                ' Filled by an adapter, as SqlClient code does, so no key constraints are taken.
                Dim l_ada As DbDataAdapter = l_fab.CreateDataAdapter()
                l_ada.SelectCommand = l_cmd
                Dim l_dtt As New DataTable
                ' Fill opens the closed connection and closes it again. A statement that returns
                ' no rows, such as an update, gives back a table with no rows and no columns,
                ' which callers that only update simply discard.
                l_ada.Fill(l_dtt)
                Return l_dtt
            End Using
        End Function

        ''' <summary>Selects fields from an entity's view, under a filter and a company, in an order.</summary>
        Friend Shared Function f_dtt_vista(ByVal p_str_vista As String, ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_campos As String, ByVal p_str_eid As String) As DataTable
            ' Builds "select <campos> from <vista> where (<filtro>) and eid=@p0" plus " order by
            ' <orden>" when an order is given. The company is the only bound value; the other
            ' pieces go into the text as given. The parentheses keep an "or" in the filter under
            ' the company test: filtro "estado=1 or estado=2" gives "where (estado=1 or estado=2)
            ' and eid=@p0".
            Return f_dtt_ejecutarcomando("select " & p_str_campos & " from " & p_str_vista & " where (" & p_str_filtro & ") and eid=@p0" & IIf(p_str_orden = "", "", " order by " & p_str_orden), p_str_eid)
        End Function
    End Class

    ''' <summary>One row of a table or view, read by id; a missing row leaves every field empty.</summary>
    Public MustInherit Class entidad
        ''' <summary>
        ''' Holds the first row found for the id, or Nothing when no row matched; every field read
        ''' goes through f_obj_campo.
        ''' </summary>
        Private a_dtr_fila As DataRow

        Protected Sub New(ByVal p_str_tabla As String, ByVal p_int_id As Integer)
            ' The table name is bracketed, so names holding a dot, such as cat_catalogo.repuesto,
            ' are taken as one identifier.
            Dim l_dtt As DataTable = tablas.f_dtt_ejecutarcomando("select * from [" & p_str_tabla & "] where id=@p0", p_int_id)
            ' When several rows share the id, only the first is kept.
            If l_dtt.Rows.Count > 0 Then a_dtr_fila = l_dtt.Rows(0)
        End Sub

        ''' <summary>
        ''' Returns Nothing when no row was found. Otherwise it returns the column's value, which is
        ''' DBNull.Value for a NULL column; an unknown column name throws from the DataRow indexer.
        ''' </summary>
        Protected Function f_obj_campo(ByVal p_str_campo As String) As Object
            If a_dtr_fila Is Nothing Then Return Nothing
            Return a_dtr_fila(p_str_campo)
        End Function
    End Class

    Public Class seg_cargo
        Inherits entidad
        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_nivel As Integer)
            MyBase.New("seg_cargo", p_int_id)
        End Sub
        Public ReadOnly Property a_str_cargo As String
            Get
                ' Convert.ToString turns both Nothing (no row) and DBNull (NULL column) into "",
                ' so the property never returns Nothing.
                Return Convert.ToString(f_obj_campo("cargo"))
            End Get
        End Property
    End Class

    Public Class seg_usuario
        Inherits entidad
        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_nivel As Integer)
            MyBase.New("seg_usuario", p_int_id)
        End Sub
        Public ReadOnly Property a_str_email As String
            Get
                Return Convert.ToString(f_obj_campo("email"))
            End Get
        End Property
    End Class

    Public Class equ_equipo
        Inherits entidad
        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_nivel As Integer)
            MyBase.New("equ_equipo", p_int_id)
        End Sub
        Public ReadOnly Property a_str_equipo As String
            Get
                Return Convert.ToString(f_obj_campo("equipo"))
            End Get
        End Property
    End Class

    Public Class ter_tercero
        Inherits entidad
        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_nivel As Integer)
            MyBase.New("ter_tercero", p_int_id)
        End Sub
        Public ReadOnly Property a_str_tercero As String
            Get
                Return Convert.ToString(f_obj_campo("tercero"))
            End Get
        End Property
        Public ReadOnly Property a_str_direccion As String
            Get
                Return Convert.ToString(f_obj_campo("direccion"))
            End Get
        End Property
    End Class

    Public Class equ_campana
        Inherits entidad
        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_nivel As Integer)
            MyBase.New("equ_campana", p_int_id)
        End Sub
        ''' <summary>
        ''' CInt(Nothing) gives 0 when the row is missing, but a NULL column reaches CInt as
        ''' DBNull.Value and throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property a_int_id_catalogo_tempario As Integer
            Get
                Return CInt(f_obj_campo("id_catalogo_tempario"))
            End Get
        End Property
    End Class

    Public Class doc_documento_ot
        Inherits entidad
        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_nivel As Integer)
            ' Reads from the view rather than the table, so the row carries the view's columns,
            ' among them eid.
            MyBase.New("view_doc_documento_ot", p_int_id)
        End Sub
        ''' <summary>The company that owns the work order.</summary>
        Public Function f_str_getEid() As String
            ' An empty string when the work order's row was not found.
            Return Convert.ToString(f_obj_campo("eid"))
        End Function
        Public Shared Function f_dttdoc_documento_otes(ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_campos As String, ByVal p_str_eid As String) As DataTable
            ' Only rows whose eid equals p_str_eid come back, whatever the filter says.
            Return tablas.f_dtt_vista("view_doc_documento_ot", p_str_filtro, p_str_orden, p_str_campos, p_str_eid)
        End Function
    End Class

    Public Class doc_documento_solicitud
        Public Shared Function f_dttdoc_documento_solicitudes(ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_campos As String, ByVal p_str_eid As String) As DataTable
            ' Same query shape as the other view readers; only the view name differs.
            Return tablas.f_dtt_vista("view_doc_documento_solicitud", p_str_filtro, p_str_orden, p_str_campos, p_str_eid)
        End Function
    End Class

    Public Class ort_programacion
        Public Shared Function f_dttort_programaciones(ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_campos As String, ByVal p_str_eid As String) As DataTable
            Return tablas.f_dtt_vista("view_ort_programacion", p_str_filtro, p_str_orden, p_str_campos, p_str_eid)
        End Function
    End Class

    Public Class ort_reporteTecnico
        Public Shared Function f_dttort_reporteTecnicos(ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_campos As String, ByVal p_str_eid As String) As DataTable
            Return tablas.f_dtt_vista("view_ort_reporteTecnico", p_str_filtro, p_str_orden, p_str_campos, p_str_eid)
        End Function
    End Class

    Public Class equ_trazabilidad
        Public Shared Function f_dttequ_trazabilidades(ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_campos As String, ByVal p_str_eid As String) As DataTable
            Return tablas.f_dtt_vista("view_equ_trazabilidad", p_str_filtro, p_str_orden, p_str_campos, p_str_eid)
        End Function
    End Class

    Public Class equ_falla
        Public Shared Function f_dttequ_fallas(ByVal p_str_filtro As String, ByVal p_str_orden As String, ByVal p_str_campos As String, ByVal p_str_eid As String) As DataTable
            Return tablas.f_dtt_vista("view_equ_falla", p_str_filtro, p_str_orden, p_str_campos, p_str_eid)
        End Function
    End Class

    Public Class cat_catalogo_repuesto
        Public Shared Function f_dtt_activos() As DataTable
            ' Only parts with active=1 are listed, ordered by name, so a part retired by
            ' s_unificar no longer appears.
            Return tablas.f_dtt_ejecutarcomando("select id, repuesto from [cat_catalogo.repuesto] where active=1 order by repuesto")
        End Function

        ''' <summary>Moves the document lines of the origin part to the kept part and retires the origin.</summary>
        Public Shared Sub s_unificar(ByVal p_int_idOrigen As Integer, ByVal p_int_idDestino As Integer)
            ' Note the argument order: @p0 is the destination and @p1 the origin. With
            ' s_unificar(1, 2), every item on part 1 is moved to part 2, and then part 1 gets
            ' active=0. The items move first, so no line is left pointing at a part that is
            ' already retired.
            tablas.f_dtt_ejecutarcomando("update [doc_documento.item] set [id_catalogo.repuesto]=@p0 where [id_catalogo.repuesto]=@p1", p_int_idDestino, p_int_idOrigen)
            tablas.f_dtt_ejecutarcomando("update [cat_catalogo.repuesto] set active=0 where id=@p0", p_int_idOrigen)
        End Sub
    End Class

    Public Class equ_modelo
        ''' <summary>The equipment models linked to a labour-time catalogue.</summary>
        Public Shared Function f_dtt_modelosXtempario(ByVal p_int_idTempario As Integer) As DataTable
            ' Goes through the link table cat_catalogo.tempario_modelo; a catalogue with no linked
            ' models gives an empty table with the id and modelo columns.
            Return tablas.f_dtt_ejecutarcomando("select equ_modelo.id, modelo from equ_modelo inner join [cat_catalogo.tempario_modelo] on id_modelo=equ_modelo.id where id_catalogo_tempario=@p0 order by modelo", p_int_idTempario)
        End Function
    End Class

End Namespace
