-- The program's tables: the imported vouchers and the stored reports.
CREATE TABLE IF NOT EXISTS calmera_vouchers (
    id serial PRIMARY KEY,
    folio_interno text NOT NULL,
    fecha_captura timestamp NOT NULL,
    uuid text NOT NULL
);

CREATE TABLE IF NOT EXISTS reports (
    id serial PRIMARY KEY,
    report_key text NOT NULL UNIQUE,
    name text NOT NULL,
    query text NOT NULL
);

INSERT INTO reports (report_key, name, query)
VALUES ('scr_InfoImportCalmera', 'Información Importada',
        'SELECT folio_interno AS "Folio Interno", fecha_captura AS "Fecha de Captura", uuid AS "UUID" FROM calmera_vouchers ORDER BY id')
ON CONFLICT (report_key) DO NOTHING;
