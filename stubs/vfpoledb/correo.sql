-- Stand-in for the ERP's Visual FoxPro database (bases\correo.dbc): the tables and columns the program
-- reads, as SQLite, with sample rows. Make it with:
--   sed "s|CERTPATH|/abs/path/firma.p12|" correo.sql | sqlite3 DATADIR/bases/correo.dbc
-- Types: TEXT -> String, DOUBLE -> Double, DATE ('yyyy-mm-dd' text) -> Date, BOOLEAN (0/1) -> Boolean.
-- Blank text and zero amounts as VFP holds them; an empty VFP date is NULL.

CREATE TABLE parametr (cuit TEXT NOT NULL DEFAULT '', sourceAFIP TEXT NOT NULL DEFAULT '', CertX509WSAA TEXT NOT NULL DEFAULT '',
  Ws_ConcComp INTEGER NOT NULL DEFAULT 0, cbu TEXT NOT NULL DEFAULT '');
INSERT INTO parametr VALUES ('20-12345678-6', 'serialNumber=CUIT 20123456786,CN=facturacion,O=Ejemplo,C=AR', 'CERTPATH', 1, '2850590940090418135201');

CREATE TABLE CMSLogin (codlog TEXT NOT NULL DEFAULT '', token TEXT NOT NULL DEFAULT '', sign TEXT NOT NULL DEFAULT '',
  fecha_gen DATE, hora_gen TEXT NOT NULL DEFAULT '', fecha_exp DATE, hora_exp TEXT NOT NULL DEFAULT '');

CREATE TABLE tramcae (id INTEGER NOT NULL DEFAULT 0, nro_tram TEXT NOT NULL DEFAULT '', fecha DATE, desc TEXT NOT NULL DEFAULT '',
  det_error TEXT NOT NULL DEFAULT '');
CREATE TABLE tramcaedet (nro_tram TEXT NOT NULL DEFAULT '', tipo_comp TEXT NOT NULL DEFAULT '', letra TEXT NOT NULL DEFAULT '',
  nro_comp TEXT NOT NULL DEFAULT '', motivo TEXT NOT NULL DEFAULT '', resultado TEXT NOT NULL DEFAULT '');
CREATE TABLE tramcaeerr (nro_tram TEXT NOT NULL DEFAULT '', coderr TEXT NOT NULL DEFAULT '', descrip TEXT NOT NULL DEFAULT '');

CREATE TABLE facturad (codfact TEXT NOT NULL DEFAULT '', descrip TEXT NOT NULL DEFAULT '');
INSERT INTO facturad VALUES ('01', 'Facturación central');

CREATE TABLE vendedor (codven TEXT NOT NULL DEFAULT '', apellido TEXT NOT NULL DEFAULT '', nombres TEXT NOT NULL DEFAULT '');
INSERT INTO vendedor VALUES ('001', 'Gómez', 'Ana María'), ('002', 'Pérez', 'Juan Carlos');

CREATE TABLE cliente (codcli TEXT NOT NULL DEFAULT '', raz_social TEXT NOT NULL DEFAULT '', iva TEXT NOT NULL DEFAULT '',
  iibb_alic DOUBLE NOT NULL DEFAULT 0, cuit TEXT NOT NULL DEFAULT '', cuit_ext TEXT NOT NULL DEFAULT '', codfact TEXT NOT NULL DEFAULT '');
INSERT INTO cliente VALUES ('000001', 'Distribuidora del Sur S.A.', 'RI', 0, '30-71234567-1', '', '01'),
  ('000002', 'Consumidor Final', 'CF', 0, '', '', '01');

CREATE TABLE sucursal (codcli TEXT NOT NULL DEFAULT '', codsuc TEXT NOT NULL DEFAULT '', descrip TEXT NOT NULL DEFAULT '',
  cuit TEXT NOT NULL DEFAULT '');
INSERT INTO sucursal VALUES ('000001', '01', 'Distribuidora del Sur - Sucursal Rosario', '30-71234567-1');

CREATE TABLE comp_vta (cod_vta TEXT NOT NULL DEFAULT '', tipo_comp TEXT NOT NULL DEFAULT '', letra TEXT NOT NULL DEFAULT '',
  nro_comp TEXT NOT NULL DEFAULT '', fecha DATE, f_vto DATE, per_impu TEXT NOT NULL DEFAULT '', codcli TEXT NOT NULL DEFAULT '',
  codsuc TEXT NOT NULL DEFAULT '', codven TEXT NOT NULL DEFAULT '', cobrada BOOLEAN NOT NULL DEFAULT 0,
  codmon TEXT NOT NULL DEFAULT '', cotizacion DOUBLE NOT NULL DEFAULT 0,
  totalfac DOUBLE NOT NULL DEFAULT 0, grabado DOUBLE NOT NULL DEFAULT 0, nograbado DOUBLE NOT NULL DEFAULT 0,
  exento DOUBLE NOT NULL DEFAULT 0, imp_liq DOUBLE NOT NULL DEFAULT 0,
  iibb DOUBLE NOT NULL DEFAULT 0, baseimp_iibb DOUBLE NOT NULL DEFAULT 0, spro DOUBLE NOT NULL DEFAULT 0,
  baseimp_spro DOUBLE NOT NULL DEFAULT 0, perc_spro DOUBLE NOT NULL DEFAULT 0, perc_iva DOUBLE NOT NULL DEFAULT 0,
  alic_perc_iva DOUBLE NOT NULL DEFAULT 0, oimp DOUBLE NOT NULL DEFAULT 0, baseimp_oimp DOUBLE NOT NULL DEFAULT 0,
  perc_oimp DOUBLE NOT NULL DEFAULT 0, desc_oimp TEXT NOT NULL DEFAULT '',
  fc_cod_vta TEXT NOT NULL DEFAULT '', fc_anula TEXT NOT NULL DEFAULT '', cae TEXT NOT NULL DEFAULT '', f_vtocae DATE);
INSERT INTO comp_vta (cod_vta, tipo_comp, letra, nro_comp, codcli, codsuc, codven, cobrada, totalfac, grabado, nograbado, exento, imp_liq, fc_cod_vta) VALUES
  ('000001', 'Factura', 'A', '0001-00000001', '000001', '', '001', 1, 1210, 1000, 0, 0, 210, ''),
  ('000002', 'Factura', 'A', '0001-00000002', '000001', '01', '002', 0, 2572.5, 2000, 0, 100, 472.5, ''),
  ('000003', 'Factura', 'B', '0001-00000001', '000002', '', '001', 0, 605, 500, 0, 0, 105, ''),
  ('000004', 'N. Crédito', 'A', '0001-00000001', '000001', '', '002', 0, 121, 100, 0, 0, 21, '000001');
UPDATE comp_vta SET fecha = date('now', 'localtime'), f_vto = date('now', 'localtime', '+30 days'),
  per_impu = strftime('%m-%Y', 'now', 'localtime'), cotizacion = 1;

CREATE TABLE alicuotas_iva (cod_vta TEXT NOT NULL DEFAULT '', tasa_iva DOUBLE NOT NULL DEFAULT 0, neto DOUBLE NOT NULL DEFAULT 0,
  total_iva DOUBLE NOT NULL DEFAULT 0);
INSERT INTO alicuotas_iva VALUES ('000001', 21, 1000, 210), ('000002', 21, 2000, 420), ('000002', 10.5, 500, 52.5),
  ('000003', 21, 500, 105), ('000004', 21, 100, 21);
