-- CALRODOR demo data, loaded after schema.sql into both databases (company TPC and shop TPV).
--
-- Logins (users_user.email / password; LoginUser):
--   admin@calrodor.test    / admin123     active, administrator, staff_employee 1
--   empleado@calrodor.test / empleado123  active, employee,      staff_employee 2
--   baja@calrodor.test     / baja123      inactive,              staff_employee 3
-- Cashier (pos_cashier.employee_reference / password; LoginUserTPV): E001 / empleado123
-- Passwords: pbkdf2_sha1$10000$<salt>$base64(PBKDF2-HMAC-SHA1(password, salt, 10000), 20 bytes).
--
-- Settings for this data: Company "1", Warehouse 1 (Almacén Central; 20 = Almacén Norte),
-- Centre 1, DefaultMeasure 16 (kilogram); main sale rate 1 for centre 1; pos_terminal 1.

-- ---------------------------------------------------------------- company, users, point of sale
INSERT INTO company_company (id, corporate_name, trade_name, tax_identification_number, intra_community_vat,
    telephone, email, web_address, reference, street_type, street_name, street_number_start,
    city_name, zip_name, state_name, country_id) VALUES
 (1, 'CALRODOR Demo S.L.', 'CALRODOR', 'B12345674', 'ESB12345674', '976 000 111', 'info@calrodor.test',
  'www.calrodor.test', 'EMP1', '0', 'Mayor', '12', 'Zaragoza', '50001', 'Zaragoza', 1),
 (2, 'Otra Empresa S.A.', 'OTRA', 'A50000017', NULL, '976 000 999', 'info@otra.test',
  NULL, 'EMP2', '1', 'de la Ilustración', '5', 'Zaragoza', '50012', 'Zaragoza', 1);

INSERT INTO company_companycentre (id, company_id, name, street_type, street_name, city_name, zip_name, state_name, country_id, telephone) VALUES
 (1, 1, 'Tienda Centro', '0', 'Calle Mayor 12', 'Zaragoza', '50001', 'Zaragoza', 1, '976 000 112'),
 (2, 2, 'Sede Otra Empresa', '1', 'Avenida de la Ilustración 5', 'Zaragoza', '50012', 'Zaragoza', 1, NULL);

INSERT INTO users_user (id, email, password, first_name, last_name, is_active, is_admin, avatar, language) VALUES
 (1, 'admin@calrodor.test', 'pbkdf2_sha1$10000$Qm7xT2pLk9Zr$O6TmAh+9v5e+IX5Iav5rHb/DoBE=', 'Ana', 'García López', true, true, '', 'es'),
 (2, 'empleado@calrodor.test', 'pbkdf2_sha1$10000$Hv4nW8cYe1Ds$/JH40ZX6fmHUbfvP4dDm+hEl5HA=', 'Luis', 'Martín Pérez', true, false, '', 'es'),
 (3, 'baja@calrodor.test', 'pbkdf2_sha1$10000$Ur6bJ3tNq5Xa$gNWVLEQwFf6y7QRMNSbFeAurPn0=', 'Eva', 'Ruiz Sanz', false, false, '', 'es');

INSERT INTO staff_employee (id, user_id, name, first_surname, second_surname) VALUES
 (1, 1, 'Ana', 'García', 'López'),
 (2, 2, 'Luis', 'Martín', 'Pérez'),
 (3, 3, 'Eva', 'Ruiz', 'Sanz');

INSERT INTO pos_cashier (id, employee_reference, name, password, is_active, avatar, employee_id) VALUES
 (1, 'E001', 'Luis Martín', 'pbkdf2_sha1$10000$Hv4nW8cYe1Ds$/JH40ZX6fmHUbfvP4dDm+hEl5HA=', true, '', 2);

INSERT INTO pos_terminal (id, name, company_id, centre_id) VALUES (1, 'TPV Tienda Centro', 1, 1);

-- ---------------------------------------------------------------- configuration
INSERT INTO config_country (id, name, alpha2_code, alpha3_code) VALUES
 (1, 'España', 'ES', 'ESP'), (2, 'Portugal', 'PT', 'PRT'), (3, 'Francia', 'FR', 'FRA'),
 (4, 'Alemania', 'DE', 'DEU'), (5, 'Italia', 'IT', 'ITA');

INSERT INTO config_measure (id, name, symbol, type_of_id, conversion_factor) VALUES
 (1, 'unit', 'u', 1, 1),
 (2, 'metre', 'm', 2, 1),
 (3, 'centimetre', 'cm', 2, 0.01),
 (4, 'litre', 'l', 4, 1),
 (15, 'gram', 'g', 3, 0.001),
 (16, 'kilogram', 'kg', 3, 1);   -- id 16: AñadeCajaLogistica's box weight measure

INSERT INTO config_currency (id, name, code, symbol) VALUES (1, 'Euro', 'EUR', '€');
INSERT INTO config_fiscalyear (id, name, date_start, date_end, currency_id) VALUES (1, 'Ejercicios 2025-2030', '2025-01-01', '2030-12-31', 1);

INSERT INTO config_typedocument (id, document, vat) VALUES
 (1, 'NIF', true), (2, 'CIF', true), (3, 'NIE', true), (4, 'Pasaporte', false);

INSERT INTO config_typehazard (id, code, description) VALUES
 (1, '1', 'Explosivos'), (2, '2', 'Gases'), (3, '3', 'Líquidos inflamables'),
 (4, '8', 'Materias corrosivas'), (5, '9', 'Materias peligrosas diversas');

INSERT INTO config_familyproduct (id, company_id, family, code, father_id) VALUES
 (1, 1, 'Todas', NULL, NULL),
 (2, 1, 'Ferretería', 'FE', 1),
 (3, 1, 'Herramientas', 'HE', 2),
 (4, 1, 'Alimentación', 'AL', 1);

INSERT INTO config_categoryproduct (id, company_id, category, father_id) VALUES
 (1, 1, 'Todas', NULL), (2, 1, 'General', 1);

-- ---------------------------------------------------------------- partners
INSERT INTO suppliers_supplier (id, company_id, reference, corporate_name, trade_name, tax_identification_number, telephone, email) VALUES
 (1, 1, 'PROV1', 'Suministros Industriales Norte S.A.', 'SIN', 'A50000017', '976 100 200', 'pedidos@sin.test'),
 (2, 1, 'PROV2', 'Lácteos del Valle S.L.', 'Lácteos del Valle', 'B76543214', '974 300 400', 'ventas@lacteosvalle.test'),
 (3, 2, 'PROV1', 'Proveedor de Otra Empresa S.A.', NULL, 'B50000025', NULL, NULL);

INSERT INTO customers_typecustomer (id, type_of) VALUES (1, 'Particular'), (2, 'Empresa');

INSERT INTO customers_customer (id, reference, corporate_name, trade_name, name, first_surname, second_surname, human,
    type_of_id, residence_type_code, tax_identification_type_id, tax_identification_number, telephone, mobile, email,
    street_type, street_name, street_number_start, city_name, zip_name, state_name, country_id, dealer, equivalence_surcharge, start_date) VALUES
 (1, 'CLI1', 'Ferretería López S.L.', 'Ferretería López', NULL, NULL, NULL, false,
  2, 'R', 2, 'B12345674', '976 555 001', NULL, 'compras@ferrelopez.test',
  '0', 'del Coso', '40', 'Zaragoza', '50004', 'Zaragoza', 1, false, false, '2025-03-01'),
 (2, 'CLI2', 'Distribuciones Gómez S.L.', 'DisGómez', NULL, NULL, NULL, false,
  2, 'R', 2, 'B76543214', '974 555 002', NULL, 'admin@disgomez.test',
  '1', 'de los Pirineos', '7', 'Huesca', '22004', 'Huesca', 1, true, true, '2025-04-01'),
 (3, 'CLI3', 'María Pérez Sanz', NULL, 'María', 'Pérez', 'Sanz', true,
  1, 'R', 1, '12345678Z', NULL, '600 555 003', 'maria.perez@correo.test',
  '0', 'Alfonso I', '3', 'Zaragoza', '50003', 'Zaragoza', 1, false, false, '2025-05-01');

-- ---------------------------------------------------------------- products (valid EAN-13 codes)
INSERT INTO products_manufacturer (id, name) VALUES (1, 'Bosch'), (2, 'Genérico'), (3, 'Lácteos del Valle'), (4, 'Cafés del Sur');

INSERT INTO products_product (id, company_id, name, description, code_bar, part_number, type_of, measure_id, quantity,
    units_conversion, multiplier, family_id, category_id, manufacturer_id, manufacture_country_id, expires, sn, hazard,
    tax_id, type_value_tax, value_tax, equivalence_surcharge) VALUES
 (101, 1, 'Tornillos M6 (caja 100)', 'Caja de 100 tornillos M6 x 30 mm', '8412345000010', 'TOR-M6-100', 2, 1, 1, 1, 1, 2, 2, 2, 1, 0, false, false, 1, 0, 21, 5.2),
 (102, 1, 'Taladro percutor 750W', 'Taladro percutor con maletín', '8412345000027', 'TAL-750', 2, 1, 1, 1, 1, 3, 2, 1, 4, 0, true, false, 1, 0, 21, 5.2),
 (103, 1, 'Leche entera 1L', 'Brik de leche entera de 1 litro', '8412345000034', 'LEC-1L', 2, 1, 1, 1, 1, 4, 2, 3, 1, 1, false, false, 2, 0, 10, 1.4),
 (104, 1, 'Café en grano', 'Café arábica en grano, a granel', '8412345000041', 'CAF-KG', 2, 16, 1, 1, 1, 4, 2, 4, 1, 2, false, false, 2, 0, 10, 1.4),
 (105, 1, 'Servicio de montaje', 'Montaje a domicilio', '8412345000058', 'SRV-MON', 1, 1, 1, 1, 1, 2, 2, NULL, NULL, 0, false, false, 1, 0, 21, 5.2),
 (106, 1, 'Kit tornillería', 'Dos cajas de tornillos M6', '8412345000065', 'KIT-TOR', 2, 1, 1, 1, 1, 2, 2, 2, 1, 0, false, false, 1, 0, 21, 5.2),
 (107, 1, 'Disolvente universal 1L', 'Disolvente para limpieza de herramientas', '8412345000072', 'DIS-1L', 2, 1, 1, 1, 1, 2, 2, 2, 1, 0, false, true, 1, 0, 21, 5.2);

INSERT INTO products_gtincode (id, code, main, type_of, product_id) VALUES
 (1, '8412345000010', true, 'EAN13', 101), (2, '8412345000027', true, 'EAN13', 102),
 (3, '8412345000034', true, 'EAN13', 103), (4, '8412345000041', true, 'EAN13', 104),
 (5, '8412345000058', true, 'EAN13', 105), (6, '8412345000065', true, 'EAN13', 106),
 (7, '8412345000072', true, 'EAN13', 107);

INSERT INTO products_productcode (id, product_id, code) VALUES (1, 101, 'TOR-M6-100'), (2, 102, 'TAL-750');

INSERT INTO products_productpackaging (id, product_id, weight, weight_measure_id) VALUES
 (1, 101, 0.55, 16), (2, 102, 2.8, 16), (3, 103, 1.04, 16), (4, 104, 1, 16), (5, 106, 1.1, 16), (6, 107, 0.9, 16);

INSERT INTO products_productpack (id, product_id, component_id, measure_id, quantity) VALUES (1, 106, 101, 1, 2);

INSERT INTO products_product_type_hazard (id, product_id, typehazard_id) VALUES (1, 107, 3);

-- ---------------------------------------------------------------- rates
INSERT INTO products_ratepurchase (id, name, trading_offer) VALUES (1, 'Compra general', false), (2, 'Compra preventa', true);

INSERT INTO products_ratesale (id, name, date_start, date_end, trading_offer) VALUES
 (1, 'Tarifa general', '2025-01-01', NULL, false),
 (2, 'Tarifa distribuidores', '2025-01-01', NULL, false),
 (3, 'Tarifa preventa', '2025-01-01', NULL, true);

-- The one current main rate of centre 1 (DameMainRate expects exactly one).
INSERT INTO products_ratesalecentre (id, rate_id, centre_id, main, date_start, date_end) VALUES (1, 1, 1, true, '2025-01-01', NULL);

INSERT INTO products_ratesale_customer (id, ratesale_id, customer_id) VALUES (1, 2, 2);

-- Prices before tax (price = pvp; pvd for dealers).
INSERT INTO products_productratesale (id, rate_id, product_id, price, pvp, pvd, units, quantity_min, date_start) VALUES
 (1, 1, 101, 4.00, 4.00, 3.50, false, 0, '2025-01-01'),
 (2, 1, 102, 89.00, 89.00, 80.00, false, 0, '2025-01-01'),
 (3, 1, 103, 0.90, 0.90, 0.80, false, 0, '2025-01-01'),
 (4, 1, 104, 18.00, 18.00, 15.00, false, 0, '2025-01-01'),
 (5, 1, 105, 25.00, 25.00, 25.00, false, 0, '2025-01-01'),
 (6, 1, 106, 7.50, 7.50, 6.50, false, 0, '2025-01-01'),
 (7, 1, 107, 6.00, 6.00, 5.00, false, 0, '2025-01-01'),
 (8, 2, 101, 3.50, 3.50, 3.50, false, 0, '2025-01-01'),
 (9, 2, 102, 80.00, 80.00, 80.00, false, 0, '2025-01-01'),
 (10, 2, 103, 0.80, 0.80, 0.80, false, 0, '2025-01-01'),
 (11, 2, 104, 15.00, 15.00, 15.00, false, 0, '2025-01-01'),
 (12, 2, 105, 25.00, 25.00, 25.00, false, 0, '2025-01-01'),
 (13, 2, 106, 6.50, 6.50, 6.50, false, 0, '2025-01-01'),
 (14, 2, 107, 5.00, 5.00, 5.00, false, 0, '2025-01-01');

-- ---------------------------------------------------------------- warehouse locations
INSERT INTO warehouse_location (id, name, type_of, active, return_product, no_stock, reference, gln_code, company_id, father_id,
    street_type, street_name, street_number_start, city_name, zip_name, state_name, country_id, phone) VALUES
 (1, 'Almacén Central', 0, true, false, false, 'ALM-C', '8412345000003', 1, NULL, '22', 'Polígono Industrial Norte', '8', 'Zaragoza', '50014', 'Zaragoza', 1, '976 000 113'),
 (20, 'Almacén Norte', 0, true, false, false, 'ALM-N', NULL, 1, NULL, '2', 'Carretera de Huesca', 'km 3', 'Huesca', '22006', 'Huesca', 1, '974 000 114'),
 (30, 'Almacén Otra Empresa', 0, true, false, false, 'ALM-O', NULL, 2, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL);

INSERT INTO warehouse_location (id, name, type_of, active, return_product, no_stock, reference, company_id, father_id) VALUES
 (2, 'Recepción', 7, true, false, false, 'REC', 1, 1),
 (3, 'Expedición', 8, true, false, false, 'EXP', 1, 1),
 (4, 'Zona A', 1, true, false, false, 'A', 1, 1),
 (5, 'Estantería A1', 1, true, false, false, 'A1', 1, 4),
 (6, 'Estantería A2', 1, true, false, false, 'A2', 1, 4),
 (7, 'Devoluciones', 1, true, true, false, 'DEV', 1, 1),
 (8, 'Pérdidas de inventario', 4, true, false, true, 'PER', 1, 1),
 (9, 'Origen desconocido', 9, true, false, true, 'ORI', 1, 1),
 (10, 'Proveedores', 2, true, false, true, 'PROV', 1, NULL),
 (11, 'Clientes', 3, true, false, true, 'CLI', 1, NULL),
 (12, 'Tránsito', 6, true, false, true, 'TRA', 1, NULL),
 (21, 'Recepción Norte', 7, true, false, false, 'REC', 1, 20),
 (22, 'Expedición Norte', 8, true, false, false, 'EXP', 1, 20),
 (23, 'Estantería N1', 1, true, false, false, 'N1', 1, 20),
 (24, 'Pérdidas de inventario Norte', 4, true, false, true, 'PER', 1, 20),
 (25, 'Origen desconocido Norte', 9, true, false, true, 'ORI', 1, 20);

-- ---------------------------------------------------------------- batches and stock
INSERT INTO warehouse_batch (id, company_id, product_id, batch, batch_supplier, supplier_id, date, expiration_date, stock, units, trading_offer) VALUES
 (1, 1, 101, 'L261201-TOR', 'SIN-7781', 1, '2026-12-01 09:00', NULL, 500, 500, false),
 (2, 1, 102, 'L261201-TAL', 'SIN-7782', 1, '2026-12-01 09:00', NULL, 3, 3, false),
 (3, 1, 103, 'L261001-LEC', 'LV-1001', 2, '2026-10-01 09:00', '2026-11-30', 12, 12, false),
 (4, 1, 103, 'L261201-LEC', 'LV-1201', 2, '2026-12-01 09:00', '2027-03-31', 48, 48, false),
 (5, 1, 104, 'L261201-CAF', NULL, 1, '2026-12-01 09:00', '2027-11-15', 25.5, 25, false),
 (6, 1, 107, 'L261201-DIS', NULL, 1, '2026-12-01 09:00', NULL, 20, 20, false),
 (7, 1, 101, 'L261201-TOR-N', NULL, 1, '2026-12-01 10:00', NULL, 200, 200, false),
 (8, 1, 103, 'L261201-LEC-N', NULL, 2, '2026-12-01 10:00', '2027-03-31', 24, 24, false);

INSERT INTO warehouse_batchlocation (id, batch_id, location_id, stock, units) VALUES
 (1, 1, 5, 495, 495),
 (2, 2, 6, 3, 3),
 (3, 3, 6, 12, 12),
 (4, 4, 5, 48, 48),
 (5, 5, 5, 25.5, 25),
 (6, 6, 6, 20, 20),
 (7, 7, 23, 170, 170),
 (8, 8, 23, 24, 24);

INSERT INTO warehouse_batchserialnumber (id, sn, stock, batch_id, location_id) VALUES
 (1, 'SN-TAL-0001', 1, 2, 6), (2, 'SN-TAL-0002', 1, 2, 6), (3, 'SN-TAL-0003', 1, 2, 6);

-- ---------------------------------------------------------------- orders
INSERT INTO purchases_purchaseorder (id, company_id, centre_id, reference, date, send_date, status, order_type, supplier_id, rate_id) VALUES
 (1, 1, 1, 'PC-2026-0001', '2026-12-10 10:00', '2026-12-11 10:00', 0, 0, 1, 1),
 (2, 1, 1, 'PC-2026-0002', '2026-12-10 11:00', '2026-12-11 11:00', 0, 0, 2, 1),
 (3, 1, 1, 'PC-2026-0003', '2026-12-12 12:00', '2026-12-12 12:30', 0, 1, 1, 1);   -- return to supplier

INSERT INTO purchases_purchaseorderline (id, purchase_order_id, sequence_number, product_id, description, article_code, quantity, quantity_pending, unit_of_measure_id) VALUES
 (1, 1, 1, 101, 'Tornillos M6 (caja 100)', '8412345000010', 200, 200, 1),
 (2, 1, 2, 102, 'Taladro percutor 750W', '8412345000027', 2, 2, 1),
 (3, 1, 3, 107, 'Disolvente universal 1L', '8412345000072', 12, 12, 1),
 (4, 1, 4, 104, 'Café en grano', '8412345000041', 10, 10, 16),
 (5, 2, 1, 103, 'Leche entera 1L', '8412345000034', 24, 24, 1),
 (6, 3, 1, 101, 'Tornillos M6 (caja 100)', '8412345000010', 20, 20, 1);

INSERT INTO sales_saleorder (id, company_id, centre_id, reference, date, received_date, confirmation_date, status, order_type, classification, customer_id, rate_id) VALUES
 (1, 1, 1, 'PV-2026-0001', '2026-12-12 09:00', '2026-12-12 09:00', '2026-12-12 09:30', 0, 0, 'B2B', 1, 1),
 (2, 1, 1, 'PV-2026-0002', '2026-12-13 09:00', '2026-12-13 09:00', '2026-12-13 09:30', 0, 0, 'B2B', 2, 2),
 (3, 1, 1, 'PV-2026-0003', '2026-12-14 09:00', '2026-12-14 09:00', '2026-12-14 09:30', 0, 1, 'B2B', 1, 1),  -- customer return
 (4, 1, 1, 'PV-2026-0000', '2026-12-09 09:00', '2026-12-09 09:00', '2026-12-09 09:30', 2, 0, 'B2B', 1, 1);  -- served (transaction 3)

INSERT INTO sales_saleorderline (id, sale_order_id, sequence_number, product_id, description, article_code, quantity, quantity_pending, unit_of_measure_id, margin) VALUES
 (1, 1, 1, 101, 'Tornillos M6 (caja 100)', '8412345000010', 20, 20, 1, 30),
 (2, 1, 2, 103, 'Leche entera 1L', '8412345000034', 6, 6, 1, 20),
 (3, 1, 3, 102, 'Taladro percutor 750W', '8412345000027', 1, 1, 1, 25),
 (4, 1, 4, 104, 'Café en grano', '8412345000041', 2, 2, 16, 15),
 (5, 2, 1, 101, 'Tornillos M6 (caja 100)', '8412345000010', 10, 10, 1, 20),
 (6, 2, 2, 103, 'Leche entera 1L', '8412345000034', 12, 12, 1, 10),
 (7, 3, 1, 101, 'Tornillos M6 (caja 100)', '8412345000010', 5, 5, 1, 0),
 (8, 4, 1, 101, 'Tornillos M6 (caja 100)', '8412345000010', 5, 0, 1, 30);

INSERT INTO sales_saleordersend (id, sale_order_id, reference, name, person, company, telephone, email,
    street_type, street_name, street_number_start, city_name, zip_name, state_name, country_id, customer_id) VALUES
 (1, 1, 'ENV-0001', 'Ferretería López - Almacén', 'Jorge López', 'Ferretería López S.L.', '976 555 001', 'compras@ferrelopez.test',
  '0', 'del Coso', '40', 'Zaragoza', '50004', 'Zaragoza', 1, 1),
 (2, 2, 'ENV-0002', 'Distribuciones Gómez - Nave 2', 'Pilar Gómez', 'Distribuciones Gómez S.L.', '974 555 002', 'admin@disgomez.test',
  '1', 'de los Pirineos', '7', 'Huesca', '22004', 'Huesca', 1, 2),
 (3, 4, 'ENV-0000', 'Ferretería López - Almacén', 'Jorge López', 'Ferretería López S.L.', '976 555 001', 'compras@ferrelopez.test',
  '0', 'del Coso', '40', 'Zaragoza', '50004', 'Zaragoza', 1, 1);

-- ---------------------------------------------------------------- transfer requests between warehouses
INSERT INTO warehouse_requesttransfer (id, company_id, product_id, location_origin_id, location_destination_id, unit_of_measure_id,
    quantity, quantity_pending, quantity_received, date_in, who_id, additional_info, request_status, transfer_status, date_request_status, who_request_status_id) VALUES
 (1, 1, 101, 20, 1, 1, 50, 50, 0, '2026-12-14 10:00', 2, 'Reposición de tornillería', 0, 0, NULL, NULL),   -- asked by Central, pending
 (2, 1, 103, 1, 20, 1, 12, 12, 0, '2026-12-14 11:00', 1, 'Leche para Norte', 1, 0, '2026-12-14 12:00', 1), -- asked by Norte, accepted
 (3, 1, 101, 20, 1, 1, 30, 0, 0, '2026-12-11 10:00', 2, 'Tornillos en camino', 1, 1, '2026-12-11 11:00', 1); -- sent by Norte (transaction 4)

-- ---------------------------------------------------------------- closed transactions (history)
INSERT INTO warehouse_transaction (id, reference, type_of, date, date_close, close, company_id, location_id, who_id,
    supplier_id, customer_id, send_addr_reference, trading_offer, location_destination_id) VALUES
 (1, 'WHT/R/261201-0001', 7, '2026-12-01 09:00', '2026-12-01 09:30', true, 1, 1, 1, NULL, NULL, NULL, false, NULL),  -- initial stock Central
 (2, 'WHT/R/261201-0002', 7, '2026-12-01 10:00', '2026-12-01 10:30', true, 1, 20, 1, NULL, NULL, NULL, false, NULL), -- initial stock Norte
 (3, 'WHT/O/261209-0001', 1, '2026-12-09 12:00', '2026-12-09 12:30', true, 1, 1, 2, NULL, 1, 'ENV-0000', false, NULL), -- sale PV-2026-0000
 (4, 'WHT/TO/261211-0001', 4, '2026-12-11 12:00', '2026-12-11 12:30', true, 1, 20, 1, NULL, NULL, NULL, false, 1);  -- Norte -> Central

INSERT INTO warehouse_trace (id, company_id, date, transaction_id, batch_id, source_id, destination_id, stock, units,
    stock_pending, units_pending, batch_created, purchase_order_line_id, sale_order_line_id, request_transfer_id) VALUES
 (1, 1, '2026-12-01 09:05', 1, 1, 9, 5, 500, 500, 0, 0, true, NULL, NULL, NULL),
 (2, 1, '2026-12-01 09:06', 1, 2, 9, 6, 3, 3, 0, 0, true, NULL, NULL, NULL),
 (3, 1, '2026-12-01 09:07', 1, 3, 9, 6, 12, 12, 0, 0, true, NULL, NULL, NULL),
 (4, 1, '2026-12-01 09:08', 1, 4, 9, 5, 48, 48, 0, 0, true, NULL, NULL, NULL),
 (5, 1, '2026-12-01 09:09', 1, 5, 9, 5, 25.5, 25, 0, 0, true, NULL, NULL, NULL),
 (6, 1, '2026-12-01 09:10', 1, 6, 9, 6, 20, 20, 0, 0, true, NULL, NULL, NULL),
 (7, 1, '2026-12-01 10:05', 2, 7, 25, 23, 200, 200, 0, 0, true, NULL, NULL, NULL),
 (8, 1, '2026-12-01 10:06', 2, 8, 25, 23, 24, 24, 0, 0, true, NULL, NULL, NULL),
 (9, 1, '2026-12-09 12:10', 3, 1, 5, 3, 5, 5, 0, 0, false, NULL, 8, NULL),
 (10, 1, '2026-12-09 12:30', 3, 1, 3, 11, 5, 5, 0, 0, false, NULL, 8, NULL),
 (11, 1, '2026-12-11 12:10', 4, 7, 23, 22, 30, 30, 0, 0, false, NULL, NULL, 3),
 (12, 1, '2026-12-11 12:30', 4, 7, 22, 12, 30, 30, 30, 30, false, NULL, NULL, 3);  -- in transit, to receive in Central

INSERT INTO warehouse_traceserialnumber (id, sn, stock, trace_id) VALUES
 (1, 'SN-TAL-0001', 1, 2), (2, 'SN-TAL-0002', 1, 2), (3, 'SN-TAL-0003', 1, 2);

-- ---------------------------------------------------------------- logistics
INSERT INTO logistics_shipper (id, name) VALUES (1, 'Transportes Rápidos S.A.');

INSERT INTO logistics_carton (id, name, height, length, width, size_measure_id, empty_weight) VALUES
 (1, 'Caja pequeña', 15, 30, 20, 3, 0.2),
 (2, 'Caja mediana', 30, 40, 30, 3, 0.45),
 (3, 'Caja grande', 40, 60, 40, 3, 0.9);

INSERT INTO logistics_setting (id, classification_order, pallet, shipper_id, shipping_due, incoterm) VALUES
 (1, 'B2B', false, 1, false, 'DAP'),
 (2, 'B2B', true, 1, true, 'EXW');

INSERT INTO logistics_setting_country (id, setting_id, country_id) VALUES (1, 1, 1), (2, 2, 1);

-- ---------------------------------------------------------------- serial ids continue after the demo rows
DO $$
DECLARE t text; s text;
BEGIN
    FOR t IN SELECT table_name FROM information_schema.columns
             WHERE table_schema = 'public' AND column_name = 'id' AND column_default LIKE 'nextval(%' LOOP
        s := pg_get_serial_sequence(t, 'id');
        EXECUTE format('SELECT setval(%L, (SELECT coalesce(max(id), 0) + 1 FROM %I), false)', s, t);
    END LOOP;
END
$$;
