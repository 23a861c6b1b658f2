-- Test data: company E1, a coordinator (1), two technicians (2, 3), two clients, requests, work orders,
-- a day's schedule (2026-12-14), two technical reports, spare parts, campaigns and models.
insert into seg_empresa values ('E1', 'Empresa Uno', null);
insert into _columnas values ('doc_documento.ot', 'id_equipo', 1), ('doc_documento', 'prefijo', 1),
    ('doc_documento.cotizacion', 'valor', 1), ('doc_documento', 'fecha', 1), ('doc_documento.solicitud', 'id_tercero_cliente', 1);
insert into seg_perfil values (1, 'Coordinador', 0, 0, 1), (2, 'Técnico', 0, 0, 0), (3, 'Cliente', 0, 1, 0);
insert into seg_cargo values (1, 'Jefe de servicio'), (2, 'Técnico de campo');
insert into seg_usuario values (1, 'Ana Coordinadora', 'ana-maria@samm.test', 1, 1, 1, 1),
    (2, 'Beto Técnico', 'beto@samm.test', 2, 2, 1, 1), (3, 'Caro Técnica', 'caro@samm.test', 2, 2, 2, 1),
    (4, 'Dora Cliente', 'dora@samm.test', 3, 2, 1, 1);
insert into ter_tercero values (1, 'Cliente Uno', 'Calle 1'), (2, 'Cliente Dos', 'Calle 2');
insert into ter_contacto values (1, 1, 2, 'Contacto Uno', 'c1@samm.test', 1), (2, 1, null, 'Contacto Dos', 'c2@samm.test', 1),
    (3, 2, null, 'Contacto Tres', 'c3@samm.test', 1);
insert into equ_equipo values (1, 'Compresor'), (2, 'Bomba');
insert into doc_estadoTipoDocumento values (1, 'ABI', 1), (2, 'CER', 1), (3, 'CAN', 1);
insert into doc_documento values (10, 'SOL', 1, 1, 1, null, '2026-12-01 10:00:00', 'E1'), (11, 'SOL', 2, 1, 1, null, '2026-12-02 10:00:00', 'E1'),
    (12, 'SOL', 3, 1, 2, null, '2026-12-03 10:00:00', 'E1'), (13, 'SOL', 4, 2, 1, null, '2026-12-04 10:00:00', 'E1'),
    (20, 'OT', 1, 1, 1, 10, '2026-12-05 10:00:00', 'E1'), (21, 'OT', 2, 1, 2, 12, '2026-12-05 10:00:00', 'E1'),
    (22, 'OT', 3, 2, 1, 11, '2026-12-05 10:00:00', 'E1');
insert into [doc_documento.solicitud] values (10, 1), (11, 2), (12, 2), (13, 1);
insert into [doc_documento.ot] values (20, 1, 0), (21, 2, 1), (22, 1, 0);
insert into [cat_catalogo.actividad] values (1, 'Inspección'), (2, 'Ajuste');
insert into ort_programacion values
    (1, 2, 20, 3, null, '2026-12-14 08:00:00', 2, 'Revisión', null, null, 'E1'),
    (2, 2, 21, 3, null, '2026-12-14 11:00:00', 1.5, 'Arranque', null, null, 'E1'),
    (3, 3, 20, 3, null, '2026-12-14 09:00:00', 3, 'Apoyo', null, null, 'E1'),
    (4, 3, 22, 3, null, '2026-12-14 13:00:00', 1, 'Cerrada', null, null, 'E1'),
    (5, 2, null, 2, 'Cita médica', '2026-12-14 15:00:00', 1, 'Tarde libre', null, null, 'E1'),
    (6, 2, 20, 3, null, '2026-12-10 08:00:00', 1.5, null, 1, 1, 'E1'),
    (7, 2, 20, 3, null, '2026-12-10 10:00:00', 2, null, 1, 2, 'E1'),
    (8, 3, 20, 3, null, '2026-12-10 08:30:00', 1, null, 1, 1, 'E1'),
    (9, 3, 20, 3, null, '2026-12-11 08:00:00', 4, null, 2, 2, 'E1');
insert into ort_reporteTecnico values (1, 'RT', 101, 'Cambio de filtro', '2026-12-10 12:00:00', 'E1'),
    (2, 'RT', 102, 'Ajuste de correa', '2026-12-11 12:00:00', 'E1');
insert into equ_falla values (1, 'Fuga', 'E1'), (2, 'Ruido', 'E1');
insert into equ_trazabilidad values (1, 1, 1, 1, 'E1'), (2, 1, 2, 1, 'E1'), (3, 2, 2, 1, 'E1');
insert into [cat_catalogo.repuesto] values (1, 'Filtro A', 1), (2, 'Filtro B', 1), (3, 'Correa', 1);
insert into [doc_documento.item] values (1, 20, 1, 1), (2, 21, 1, 2), (3, 21, 3, 1);
insert into equ_campana values (1, 'Campaña 1', 5), (2, 'Campaña 2', 6);
insert into equ_modelo values (1, 'M-100'), (2, 'M-200'), (3, 'M-300');
insert into [cat_catalogo.tempario_modelo] values (5, 1), (5, 2), (6, 3);
