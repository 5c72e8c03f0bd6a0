-- CALRODOR database schema (PostgreSQL 15), derived from the SQL in src/.
-- The same schema serves the company database (DSN TPC) and the shop's local database (DSN TPV).
-- Plain tables: no foreign keys (the code deletes rows in orders a constraint would refuse).
-- company_id only where the code's queries expect it: CompruebaCompany (modBD.vb) adds
-- "AND company_id = <Company>" to every table whose "SELECT company_id FROM <table>" works.

CREATE EXTENSION IF NOT EXISTS unaccent;

-- ---------------------------------------------------------------- company, users, point of sale
CREATE TABLE company_company (
    id serial PRIMARY KEY,
    corporate_name text NOT NULL DEFAULT '',
    trade_name text, name text, first_surname text, second_surname text,
    tax_identification_number text, intra_community_vat text,
    telephone text, mobile text, fax text, email text, web_address text,
    reference text, gln_code text, prefix_gln_code text,
    registration_data_book text, registration_data_register_location text, registration_data_sheet text,
    registration_data_folio text, registration_data_section text, registration_data_volume text,
    registration_data_additional text, logo text, icon text,
    street_type text, street_name text, street_number_start text, street_number_end text,
    block_label text, block text, stairs_label text, stairs text, floor_label text, floor text,
    door_label text, door text, additional_info text,
    city_id integer, city_name text, zip_name text, state_id integer, state_name text, country_id integer
);

CREATE TABLE company_companycentre (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    name text NOT NULL DEFAULT '',
    street_type text, street_name text, city_name text, zip_name text, state_name text, country_id integer,
    telephone text
);

CREATE TABLE users_user (
    id serial PRIMARY KEY,
    email text NOT NULL UNIQUE,
    password text NOT NULL,                 -- algorithm$iterations$salt$base64(PBKDF2-HMAC-SHA1, 20 bytes)
    first_name text NOT NULL DEFAULT '',
    last_name text NOT NULL DEFAULT '',
    is_active boolean NOT NULL DEFAULT true,
    is_admin boolean NOT NULL DEFAULT false,
    avatar text NOT NULL DEFAULT '',        -- LoginUser assigns it to a String: never null
    last_login timestamp,
    mobile text, picture text, language text, timezone text
);

-- No company_id: LoginUser reads it through DameDato before any company is configured.
CREATE TABLE staff_employee (
    id serial PRIMARY KEY,
    user_id integer,
    name text NOT NULL DEFAULT '',
    first_surname text NOT NULL DEFAULT '',
    second_surname text NOT NULL DEFAULT ''
);

CREATE TABLE pos_cashier (
    id serial PRIMARY KEY,
    employee_reference text NOT NULL,
    name text NOT NULL DEFAULT '',
    password text NOT NULL,
    is_active boolean NOT NULL DEFAULT true,
    avatar text NOT NULL DEFAULT '',
    employee_id integer
);

CREATE TABLE pos_terminal (
    id serial PRIMARY KEY,
    name text NOT NULL DEFAULT '',
    company_id integer NOT NULL,
    centre_id integer
);

-- ---------------------------------------------------------------- configuration
CREATE TABLE config_country (
    id serial PRIMARY KEY,
    name text NOT NULL,
    alpha2_code varchar(2) NOT NULL,
    alpha3_code varchar(3) NOT NULL
);

CREATE TABLE config_measure (
    id serial PRIMARY KEY,
    name text NOT NULL,                     -- weight names are resource keys (kilogram, gram...)
    symbol text NOT NULL DEFAULT '',
    type_of_id integer NOT NULL,            -- 1 unit, 2 length, 3 weight, 4 volume
    conversion_factor numeric(14,6) NOT NULL DEFAULT 1
);

CREATE TABLE config_familyproduct (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    family text NOT NULL,
    code text,
    father_id integer
);

CREATE TABLE config_categoryproduct (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    category text NOT NULL,
    father_id integer
);

CREATE TABLE config_typedocument (
    id serial PRIMARY KEY,
    document text NOT NULL,
    vat boolean NOT NULL DEFAULT false
);

CREATE TABLE config_typehazard (
    id serial PRIMARY KEY,
    code text NOT NULL,
    description text NOT NULL DEFAULT ''
);

CREATE TABLE config_currency (
    id serial PRIMARY KEY,
    name text NOT NULL,
    code varchar(3),
    symbol text NOT NULL
);

CREATE TABLE config_fiscalyear (
    id serial PRIMARY KEY,
    name text NOT NULL DEFAULT '',
    date_start date NOT NULL,
    date_end date NOT NULL,
    currency_id integer
);

-- ---------------------------------------------------------------- partners
CREATE TABLE suppliers_supplier (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    reference text,
    corporate_name text NOT NULL,
    trade_name text, tax_identification_number text, telephone text, email text
);

CREATE TABLE customers_typecustomer (
    id serial PRIMARY KEY,
    type_of text NOT NULL                   -- second column: frmClientes puts its caption there
);

CREATE TABLE customers_customer (
    id serial PRIMARY KEY,
    reference text,
    corporate_name text, trade_name text, name text, first_surname text, second_surname text,
    human boolean NOT NULL DEFAULT false,
    type_of_id integer,
    residence_type_code varchar(1),         -- '', E, R, U
    tax_identification_type_id integer, tax_identification_number text,
    telephone text, mobile text, fax text, email text, web_address text,
    street_type text, street_name text, street_number_start text, street_number_end text,
    block text, stairs text, floor text, door text, additional_info text,
    city_name text, zip_name text, state_name text, country_id integer,
    notes text,
    dealer boolean NOT NULL DEFAULT false,
    equivalence_surcharge boolean NOT NULL DEFAULT false,
    start_date timestamp
);

-- Customers created at the point of sale (CreaCliente) before the central system takes them.
CREATE TABLE customers_customernewtmp (
    id serial PRIMARY KEY,
    corporate_name text, trade_name text, name text, first_surname text, second_surname text,
    human boolean NOT NULL DEFAULT false,
    residence_type_code varchar(1),
    tax_identification_type_id integer, tax_identification_number text,
    telephone text, mobile text, fax text, email text, web_address text,
    street_type text, street_name text, street_number_start text, street_number_end text,
    block text, stairs text, floor text, door text, additional_info text,
    city_name text, zip_name text, state_name text, country_id integer,
    notes text,
    dealer boolean NOT NULL DEFAULT false,
    equivalence_surcharge boolean NOT NULL DEFAULT false,
    start_date timestamp
);

-- ---------------------------------------------------------------- products
CREATE TABLE products_manufacturer (
    id serial PRIMARY KEY,
    name text NOT NULL
);

CREATE TABLE products_product (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    name text NOT NULL,
    description text NOT NULL DEFAULT '',
    code_bar text,
    part_number text,
    type_of smallint NOT NULL DEFAULT 2,    -- 1 service, 2 stockable
    measure_id integer NOT NULL DEFAULT 1,
    quantity numeric(14,3) NOT NULL DEFAULT 1,
    units_conversion numeric(14,3) NOT NULL DEFAULT 1,
    multiplier integer NOT NULL DEFAULT 1,
    family_id integer,
    category_id integer,
    group_of_id integer,
    manufacturer_id integer,
    manufacture_country_id integer,
    expires smallint NOT NULL DEFAULT 0,    -- 0 no, 1 expiry date, 2 best before
    sn boolean NOT NULL DEFAULT false,
    hazard boolean NOT NULL DEFAULT false,
    tax_id integer,
    type_value_tax smallint DEFAULT 0,      -- 0 percentage
    value_tax numeric(14,4) DEFAULT 0,
    equivalence_surcharge numeric(14,4) NOT NULL DEFAULT 0,
    end_date date
);

CREATE TABLE products_gtincode (
    id serial PRIMARY KEY,
    code text NOT NULL,
    main boolean NOT NULL DEFAULT false,
    type_of text,
    product_id integer NOT NULL
);

CREATE TABLE products_productcode (
    id serial PRIMARY KEY,
    product_id integer NOT NULL,
    code text NOT NULL
);

CREATE TABLE products_productpackaging (
    id serial PRIMARY KEY,
    product_id integer NOT NULL,
    weight numeric(14,3),
    weight_measure_id integer
);

CREATE TABLE products_productpack (
    id serial PRIMARY KEY,
    product_id integer NOT NULL,
    component_id integer NOT NULL,
    measure_id integer,
    quantity numeric(14,3) NOT NULL DEFAULT 1
);

CREATE TABLE products_productimage (
    id serial PRIMARY KEY,
    product_id integer NOT NULL,
    image text NOT NULL                     -- path below media/
);

CREATE TABLE products_product_type_hazard (
    id serial PRIMARY KEY,
    product_id integer NOT NULL,
    typehazard_id integer NOT NULL
);

CREATE TABLE products_ratepurchase (
    id serial PRIMARY KEY,
    name text NOT NULL,
    trading_offer boolean NOT NULL DEFAULT false
);

CREATE TABLE products_ratesale (
    id serial PRIMARY KEY,
    name text NOT NULL,
    date_start timestamp NOT NULL,
    date_end timestamp,
    trading_offer boolean NOT NULL DEFAULT false
);

CREATE TABLE products_ratesalecentre (
    id serial PRIMARY KEY,
    rate_id integer NOT NULL,
    centre_id integer,
    main boolean NOT NULL DEFAULT false,
    date_start timestamp NOT NULL,
    date_end timestamp
);

CREATE TABLE products_ratesale_customer (
    id serial PRIMARY KEY,
    ratesale_id integer NOT NULL,
    customer_id integer NOT NULL
);

CREATE TABLE products_productratesale (
    id serial PRIMARY KEY,
    rate_id integer NOT NULL,
    product_id integer NOT NULL,
    price numeric(14,4) NOT NULL DEFAULT 0,  -- price before tax
    pvp numeric(14,4) NOT NULL DEFAULT 0,
    pvd numeric(14,4) NOT NULL DEFAULT 0,
    units boolean NOT NULL DEFAULT false,   -- price per unit instead of per measure
    quantity_min numeric(14,3) NOT NULL DEFAULT 0,
    type_discount_pvp smallint NOT NULL DEFAULT 0,
    discount_pvp numeric(14,4) NOT NULL DEFAULT 0,
    type_discount_pvd smallint NOT NULL DEFAULT 0,
    discount_pvd numeric(14,4) NOT NULL DEFAULT 0,
    date_start timestamp NOT NULL,
    date_end timestamp
);

CREATE TABLE products_productratesale_customer (
    id serial PRIMARY KEY,
    productratesale_id integer NOT NULL,
    customer_id integer NOT NULL
);

-- ---------------------------------------------------------------- orders (company_id on the header only)
CREATE TABLE purchases_purchaseorder (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    centre_id integer,
    reference text NOT NULL,
    date timestamp NOT NULL DEFAULT now(),
    send_date timestamp,
    status smallint NOT NULL DEFAULT 0,     -- 0 pending, 1 partial, 2 complete
    order_type smallint NOT NULL DEFAULT 0, -- 0 normal, 1 return
    supplier_id integer,
    rate_id integer
);

CREATE TABLE purchases_purchaseorderline (
    id serial PRIMARY KEY,
    purchase_order_id integer NOT NULL,
    father_id integer,
    sequence_number integer NOT NULL DEFAULT 0,
    product_id integer,
    description text NOT NULL DEFAULT '',
    article_code text,
    additional_info text,
    quantity numeric(14,3) NOT NULL DEFAULT 0,
    quantity_pending numeric(14,3) NOT NULL DEFAULT 0,
    unit_of_measure_id integer NOT NULL DEFAULT 1
);

CREATE TABLE sales_saleorder (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    centre_id integer,
    reference text NOT NULL,
    date timestamp NOT NULL DEFAULT now(),
    received_date timestamp,
    confirmation_date timestamp,
    status smallint NOT NULL DEFAULT 0,
    order_type smallint NOT NULL DEFAULT 0,
    classification text,                    -- B2B / B2C
    customer_id integer,
    rate_id integer
);

CREATE TABLE sales_saleorderline (
    id serial PRIMARY KEY,
    sale_order_id integer NOT NULL,
    father_id integer,
    sequence_number integer NOT NULL DEFAULT 0,
    product_id integer,
    description text NOT NULL DEFAULT '',
    article_code text,
    additional_info text,
    quantity numeric(14,3) NOT NULL DEFAULT 0,
    quantity_pending numeric(14,3) NOT NULL DEFAULT 0,
    unit_of_measure_id integer NOT NULL DEFAULT 1,
    margin numeric(14,4) NOT NULL DEFAULT 0,
    rejected boolean NOT NULL DEFAULT false
);

-- Shipping address of a sale order (also the destination row of NewLogistic).
CREATE TABLE sales_saleordersend (
    id serial PRIMARY KEY,
    sale_order_id integer NOT NULL,
    reference text NOT NULL,
    name text, person text, company text, telephone text, email text,
    min_date date,
    street_type text, street_name text, street_number_start text, street_number_end text,
    block_label text, block text, stairs_label text, stairs text, floor_label text, floor text,
    door_label text, door text, additional_info text,
    city_id integer, city_name text, zip_name text, state_id integer, state_name text, country_id integer,
    customer_id integer, latitude numeric(10,6), longitude numeric(10,6), gln_code text
);

-- ---------------------------------------------------------------- point of sale tickets (local database)
CREATE TABLE sales_tmptickets (
    id serial PRIMARY KEY,
    date timestamp NOT NULL DEFAULT now(),
    number integer NOT NULL,
    cashier_id integer NOT NULL,
    customer_id integer,
    rate_id integer,
    product_id integer,                     -- null on the ticket's header row
    product_description text,
    product_rate_id integer,
    tax_id integer,
    measure_id integer,
    measure_symbol text,
    quantity numeric(14,3) NOT NULL DEFAULT 0,
    units numeric(14,3) NOT NULL DEFAULT 0,
    stock numeric(14,3) NOT NULL DEFAULT 0,
    pvp numeric(18,10) NOT NULL DEFAULT 0,
    value_tax numeric(14,4) NOT NULL DEFAULT 0,
    type_value_tax smallint NOT NULL DEFAULT 0,
    discount numeric(18,10) NOT NULL DEFAULT 0,
    type_discount smallint NOT NULL DEFAULT 0,  -- 0 %, 1 per unit, 2 total
    price_units boolean NOT NULL DEFAULT false,
    equivalence_surcharge numeric(14,4) NOT NULL DEFAULT 0
);

CREATE TABLE sales_payment (
    id serial PRIMARY KEY,
    date timestamp NOT NULL DEFAULT now(),
    ticket_number integer NOT NULL,
    cashier_id integer NOT NULL,
    amount numeric(14,4) NOT NULL DEFAULT 0,
    receive numeric(14,4) NOT NULL DEFAULT 0,
    change numeric(14,4) NOT NULL DEFAULT 0,
    cash boolean NOT NULL DEFAULT false,
    card boolean NOT NULL DEFAULT false,
    credit boolean NOT NULL DEFAULT false
);

-- ---------------------------------------------------------------- warehouse
-- Column order matters: frmConfig.CargaAlmacenes adds a row by position
-- (id, name, type_of, active, return_product, no_stock, reference, gln_code, company_id, father_id).
CREATE TABLE warehouse_location (
    id serial PRIMARY KEY,
    name text NOT NULL,
    type_of smallint NOT NULL,              -- 0 view/warehouse, 1 internal, 2 supplier, 3 customer, 4 inventory loss,
                                            -- 5 production, 6 transit, 7 reception, 8 expedition, 9 unknown origin
    active boolean NOT NULL DEFAULT true,
    return_product boolean NOT NULL DEFAULT false,
    no_stock boolean NOT NULL DEFAULT false,
    reference text,
    gln_code text,
    company_id integer NOT NULL,
    father_id integer,
    street_type text, street_name text, street_number_start text, street_number_end text,
    block_label text, block text, stairs_label text, stairs text, floor_label text, floor text,
    door_label text, door text, additional_info text,
    city_id integer, city_name text, zip_name text, state_id integer, state_name text, country_id integer,
    phone text, latitude numeric(10,6), longitude numeric(10,6)
);

CREATE TABLE warehouse_transaction (
    id serial PRIMARY KEY,
    reference text NOT NULL,                -- WHT/<I|O|M|TI|TO|R>/<yyMMdd>-<NNNN>
    type_of smallint NOT NULL,              -- 0 in, 1 out, 2 move, 3 transfer in, 4 transfer out, 7 adjustment
    date timestamp NOT NULL DEFAULT now(),
    date_close timestamp,
    close boolean NOT NULL DEFAULT false,
    company_id integer NOT NULL,
    location_id integer,                    -- the warehouse
    who_id integer,                         -- staff_employee
    supplier_id integer,
    customer_id integer,
    send_addr_reference text,
    trading_offer boolean NOT NULL DEFAULT false,
    location_destination_id integer,
    transaction_origin_id integer,
    transaction_destination_id integer,
    sale_delivery_note_id integer,
    purchase_delivery_note_id integer
);

CREATE TABLE warehouse_batch (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    product_id integer NOT NULL,
    batch text NOT NULL,
    batch_supplier text,
    supplier_id integer,
    date timestamp NOT NULL DEFAULT now(),
    expiration_date date,
    stock numeric(14,3) NOT NULL DEFAULT 0,
    units numeric(14,3) NOT NULL DEFAULT 0,
    trading_offer boolean NOT NULL DEFAULT false
);

-- No company_id (the code's joins filter on the batch's).
CREATE TABLE warehouse_batchlocation (
    id serial PRIMARY KEY,
    batch_id integer NOT NULL,
    location_id integer NOT NULL,
    stock numeric(14,3) NOT NULL DEFAULT 0,
    units numeric(14,3) NOT NULL DEFAULT 0
);

CREATE TABLE warehouse_batchserialnumber (
    id serial PRIMARY KEY,
    sn text NOT NULL,
    stock numeric(14,3) NOT NULL DEFAULT 1,
    batch_id integer NOT NULL,
    location_id integer
);

CREATE TABLE warehouse_trace (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    date timestamp NOT NULL DEFAULT now(),
    transaction_id integer,
    batch_id integer,
    product_id integer,
    source_id integer,
    destination_id integer,
    stock numeric(14,3) NOT NULL DEFAULT 0,
    units numeric(14,3) NOT NULL DEFAULT 0,
    stock_pending numeric(14,3) NOT NULL DEFAULT 0,
    units_pending numeric(14,3) NOT NULL DEFAULT 0,
    batch_created boolean NOT NULL DEFAULT false,
    purchase_order_line_id integer,
    sale_order_line_id integer,
    request_transfer_id integer
);

CREATE TABLE warehouse_traceserialnumber (
    id serial PRIMARY KEY,
    sn text NOT NULL,
    stock numeric(14,3) NOT NULL DEFAULT 1,
    trace_id integer NOT NULL
);

CREATE TABLE warehouse_requesttransfer (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    product_id integer NOT NULL,
    location_origin_id integer NOT NULL,    -- warehouse asked for the goods
    location_destination_id integer NOT NULL, -- warehouse asking
    unit_of_measure_id integer,
    quantity numeric(14,3) NOT NULL DEFAULT 0,
    quantity_pending numeric(14,3) NOT NULL DEFAULT 0,
    quantity_received numeric(14,3) NOT NULL DEFAULT 0,
    date_in timestamp NOT NULL DEFAULT now(),
    who_id integer,
    additional_info text,
    request_status smallint NOT NULL DEFAULT 0,  -- 0 pending, 1 accepted, 2 declined
    transfer_status smallint NOT NULL DEFAULT 0, -- 0 pending, 1 partial, 2 complete
    date_request_status timestamp,
    who_request_status_id integer
);

-- Path of names from the root, '/'-separated: shown as the location's full name
-- (nombrecompleto, "LP.path as name") and split to sort the picking route.
CREATE VIEW warehouse_locationpath AS
WITH RECURSIVE p (id, path) AS (
    SELECT id, name FROM warehouse_location WHERE father_id IS NULL
    UNION ALL
    SELECT l.id, p.path || '/' || l.name FROM warehouse_location l JOIN p ON l.father_id = p.id
)
SELECT id, path FROM p;

-- ---------------------------------------------------------------- logistics
CREATE TABLE logistics_entitytracking (
    id serial PRIMARY KEY,
    name text, person text, company text, telephone text, email text,
    street_type text, street_name text, street_number_start text, street_number_end text,
    block_label text, block text, stairs_label text, stairs text, floor_label text, floor text,
    door_label text, door text, additional_info text,
    city_id integer, city_name text, zip_name text, state_id integer, state_name text, country_id integer,
    location_id integer, customer_id integer,
    latitude numeric(10,6), longitude numeric(10,6), gln_code text
);

CREATE TABLE logistics_shipper (
    id serial PRIMARY KEY,
    name text NOT NULL
);

CREATE TABLE logistics_ordertracking (
    id serial PRIMARY KEY,
    company_id integer NOT NULL,
    transaction_id integer,
    origin_id integer,
    destination_id integer,
    order_type text NOT NULL DEFAULT '0',
    notes text,
    date timestamp NOT NULL DEFAULT now(),
    status text NOT NULL DEFAULT '0',       -- 0 pending, 1 to approve, 2 ready, 3 shipped
    shipping_date timestamp,
    shipping_due boolean NOT NULL DEFAULT false,
    shipper_id integer,
    incoterm text,
    shipment_id integer,
    classification_sale_order text
);

-- Boxes (cargo_type '0') and pallets ('1'); a box's father_id is its pallet.
CREATE TABLE logistics_cargotracking (
    id serial PRIMARY KEY,
    order_tracking_id integer NOT NULL,
    father_id integer,
    cargo_type text NOT NULL DEFAULT '0',
    "order" integer NOT NULL DEFAULT 1,
    name text,
    notes text,
    height numeric(10,2), length numeric(10,2), width numeric(10,2),
    size_measure_id integer,
    value numeric(14,4),
    weight numeric(14,3),
    weight_measure_id integer,
    empty_weight numeric(14,3),
    sscc text,
    handling text
);

CREATE TABLE logistics_cargotrackingline (
    id serial PRIMARY KEY,
    cargo_tracking_id integer NOT NULL,
    trace_id integer NOT NULL,
    stock numeric(14,3) NOT NULL DEFAULT 0,
    units numeric(14,3) NOT NULL DEFAULT 0
);

-- Carton types a box is made from (AñadeCajaLogistica takes one of these rows).
CREATE TABLE logistics_carton (
    id serial PRIMARY KEY,
    name text NOT NULL,
    height numeric(10,2) NOT NULL,
    length numeric(10,2) NOT NULL,
    width numeric(10,2) NOT NULL,
    size_measure_id integer NOT NULL,
    empty_weight numeric(14,3) NOT NULL DEFAULT 0
);

CREATE TABLE logistics_setting (
    id serial PRIMARY KEY,
    classification_order text NOT NULL,     -- B2B / B2C
    pallet boolean NOT NULL DEFAULT false,
    shipper_id integer,
    shipping_due boolean NOT NULL DEFAULT false,
    incoterm text
);

CREATE TABLE logistics_setting_state (
    id serial PRIMARY KEY,
    setting_id integer NOT NULL,
    state_id integer NOT NULL
);

CREATE TABLE logistics_setting_country (
    id serial PRIMARY KEY,
    setting_id integer NOT NULL,
    country_id integer NOT NULL
);

-- ---------------------------------------------------------------- functions
-- "id,id,...," of the active descendants of a location (each child's subtree before the child),
-- then the location itself; the same text LocationChildren (modBD_Locations.vb) builds.
CREATE FUNCTION location_children(loc integer) RETURNS text
LANGUAGE plpgsql STABLE AS $$
DECLARE
    child integer;
    result text := '';
BEGIN
    FOR child IN SELECT id FROM warehouse_location WHERE active = true AND father_id = loc ORDER BY id LOOP
        result := result || location_children(child);
    END LOOP;
    RETURN result || loc::text || ',';
END
$$;

-- Stock of a product in the storage locations (view, internal, reception) below a warehouse,
-- over the batches of the given trading_offer kind. only_closed keeps the batches the dispatch
-- code may serve: those whose purchase reception (if any) is closed.
CREATE FUNCTION product_stock_in(warehouse integer, product integer, offer boolean, only_closed boolean) RETURNS numeric
LANGUAGE sql STABLE AS $$
    SELECT coalesce(sum(BL.stock), 0)
    FROM warehouse_batchlocation BL
    JOIN warehouse_batch B ON B.id = BL.batch_id
    JOIN warehouse_location L ON L.id = BL.location_id
    WHERE B.product_id = product
      AND B.trading_offer = offer
      AND L.type_of IN (0, 1, 7)
      AND BL.location_id = ANY (string_to_array(rtrim(location_children(warehouse), ','), ',')::integer[])
      AND (NOT only_closed OR coalesce((SELECT T.close FROM warehouse_trace TR
                                        LEFT JOIN warehouse_transaction T ON TR.transaction_id = T.id
                                        WHERE TR.batch_id = BL.batch_id AND TR.purchase_order_line_id IS NOT NULL
                                        LIMIT 1), true))
$$;

-- Available (servable) stock.
CREATE FUNCTION product_stock(warehouse integer, product integer) RETURNS numeric
LANGUAGE sql STABLE AS $$ SELECT product_stock_in(warehouse, product, false, true) $$;

-- Physical stock, including goods received on transactions not yet closed.
CREATE FUNCTION product_stock_real(warehouse integer, product integer) RETURNS numeric
LANGUAGE sql STABLE AS $$ SELECT product_stock_in(warehouse, product, false, false) $$;

CREATE FUNCTION product_stock_trading_offer(warehouse integer, product integer) RETURNS numeric
LANGUAGE sql STABLE AS $$ SELECT product_stock_in(warehouse, product, true, true) $$;

CREATE FUNCTION product_stock_real_trading_offer(warehouse integer, product integer) RETURNS numeric
LANGUAGE sql STABLE AS $$ SELECT product_stock_in(warehouse, product, true, false) $$;
