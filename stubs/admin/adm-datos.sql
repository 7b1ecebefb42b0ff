-- Stand-in for the administration data that the rest of the organisation's system keeps and this
-- program only reads: document types, reception channels, dependencies and staff. Made up rows,
-- loaded by `tools/run.sh start` into the program's database only while these tables are empty.

INSERT INTO adm_tipo_documento (Tipo_documentos, activo, ayuda) VALUES
  ('DERECHO DE PETICION', 1, 'Solicitud de una persona; se responde dentro de los 15 dias habiles'),
  ('OFICIO', 1, 'Comunicacion oficial de otra entidad');

INSERT INTO adm_medio_recep_salida (Descripcion, activo) VALUES
  ('CORREO ELECTRONICO', 1),
  ('VENTANILLA', 1);

INSERT INTO adm_Dependencias (Dependencia, Activo, Recibe_ventanilla) VALUES
  ('GERENCIA', 1, 1),
  ('JURIDICA', 1, 1);

INSERT INTO adm_usuarios (primer_nombre, segundo_nombre, primer_apellido, segundo_apellido, correo, ID_Dependencia, responsable_competencia, activo)
SELECT 'ANA', 'MARIA', 'PEREZ', 'GOMEZ', 'ana.perez@example.org', id_Dependencia, 1, 1 FROM adm_Dependencias WHERE Dependencia = 'GERENCIA'
UNION ALL
SELECT 'LUIS', '', 'ROJAS', 'DIAZ', 'luis.rojas@example.org', id_Dependencia, 1, 1 FROM adm_Dependencias WHERE Dependencia = 'JURIDICA'
UNION ALL
SELECT 'CARLOS', '', 'MEJIA', '', NULL, id_Dependencia, 1, 1 FROM adm_Dependencias WHERE Dependencia = 'JURIDICA';
