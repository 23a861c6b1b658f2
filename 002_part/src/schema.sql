-- Schema of the application's database, as SQL that SQLite runs as written.

-- Required fields of each document kind.
create table _columnas (tabla varchar, columna varchar, requerido bit);

create table seg_empresa (eid varchar primary key, empresa varchar, eid_padre varchar);
create table gen_parametro (nombre varchar, grupo varchar, eid varchar, valor varchar);

create table seg_perfil (id int primary key, perfil varchar, paraProveedor bit, paraCliente bit, coordinador bit);
create table seg_cargo (id int primary key, cargo varchar);
create table seg_usuario (id int primary key, nombre varchar, email varchar, id_perfil int, id_cargo int, id_grupo int, active bit);
create view view_seg_usuario as
    select seg_usuario.*, paraProveedor as seg_perfil_paraProveedor, paraCliente as seg_perfil_paraCliente
    from seg_usuario left join seg_perfil on seg_perfil.id = id_perfil;

create table ter_tercero (id int primary key, tercero varchar, direccion varchar);
create table ter_contacto (id int primary key, id_tercero int, id_usuario int, nombre varchar, email varchar, active bit);

create table equ_equipo (id int primary key, equipo varchar);

create table doc_estadoTipoDocumento (id int primary key, estadotipodocumento_codigo varchar, active bit);
-- Every document; id_documento is the document it comes from (a work order's request).
create table doc_documento (id int primary key, prefijo varchar, documento_numero int, id_estadoTipodocumento int,
    id_tercero_cliente int, id_documento int, fechaModificacion datetime, eid varchar);
create table [doc_documento.ot] (id int primary key, id_equipo int, enTaller bit);
create table [doc_documento.solicitud] (id int primary key, id_equipo int);
create view view_doc_documento_ot as
    select d.id, d.eid, d.prefijo as doc_documento_ot_prefijo, d.id_documento as doc_documento_ot_id_documento,
        e.estadotipodocumento_codigo as doc_documento_ot_doc_estadoTipodocumento_estadotipodocumento_codigo
    from [doc_documento.ot] o inner join doc_documento d on d.id = o.id
    left join doc_estadoTipoDocumento e on e.id = d.id_estadoTipodocumento;
create view view_doc_documento_solicitud as
    select d.id, d.eid, d.fechaModificacion, d.prefijo as doc_documento_solicitud_prefijo,
        d.documento_numero as doc_documento_solicitud_documento_numero,
        d.id_tercero_cliente as doc_documento_solicitud_id_tercero_cliente,
        t.tercero as doc_documento_solicitud_ter_tercero_cliente_tercero, q.equipo as equ_equipo_equipo,
        e.estadotipodocumento_codigo as doc_documento_solicitud_doc_estadoTipodocumento_estadotipodocumento_codigo
    from [doc_documento.solicitud] s inner join doc_documento d on d.id = s.id
    left join doc_estadoTipoDocumento e on e.id = d.id_estadoTipodocumento
    left join ter_tercero t on t.id = d.id_tercero_cliente
    left join equ_equipo q on q.id = s.id_equipo;

create table [cat_catalogo.actividad] (id int primary key, actividad varchar);

-- Schedule rows: visits (id_tipoProgramacion 3) and unavailabilities (2).
create table ort_programacion (id int primary key, id_usuario int, [id_documento.ot] int, id_tipoProgramacion int,
    programacion varchar, desde_fh datetime, duracion float, comentario varchar, id_reporteTecnico int,
    [id_catalogo.actividad] int, eid varchar);
create view view_ort_programacion as
    select p.*, u.nombre as seg_usuario_nombre, u.id_cargo as seg_usuario_id_cargo,
        d.prefijo as doc_documento_ot_prefijo, d.documento_numero as doc_documento_ot_documento_numero,
        d.id_tercero_cliente as doc_documento_ot_id_tercero_cliente,
        d.id_estadoTipodocumento as doc_documento_ot_id_estadoTipodocumento,
        o.id_equipo as [doc_documento.ot_id_equipo], o.enTaller as [doc_documento.ot_enTaller],
        a.actividad as [cat_catalogo.actividad_catalogo.actividad]
    from ort_programacion p left join seg_usuario u on u.id = p.id_usuario
    left join doc_documento d on d.id = p.[id_documento.ot]
    left join [doc_documento.ot] o on o.id = d.id
    left join [cat_catalogo.actividad] a on a.id = p.[id_catalogo.actividad];

create table ort_reporteTecnico (id int primary key, reportetecnico varchar, numero int, trabajos varchar, fechaCreacion datetime, eid varchar);
create view view_ort_reporteTecnico as select * from ort_reporteTecnico;

create table equ_falla (id int primary key, falla varchar, eid varchar);
create view view_equ_falla as select * from equ_falla;
create table equ_trazabilidad (id int primary key, id_reporteTecnico int, id_falla int, active bit, eid varchar);
create view view_equ_trazabilidad as
    select id, id_reporteTecnico, id_falla as dis_evento_id_falla, active, eid from equ_trazabilidad;

-- Spare parts and the document lines that use them.
create table [cat_catalogo.repuesto] (id int primary key, repuesto varchar, active bit);
create table [doc_documento.item] (id int primary key, id_documento int, [id_catalogo.repuesto] int, cantidad float);

-- Campaigns, equipment models and the labour-time catalogue each model is linked to.
create table equ_campana (id int primary key, campana varchar, id_catalogo_tempario int);
create table equ_modelo (id int primary key, modelo varchar);
create table [cat_catalogo.tempario_modelo] (id_catalogo_tempario int, id_modelo int);
