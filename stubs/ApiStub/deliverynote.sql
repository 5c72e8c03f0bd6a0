-- Delivery notes of the API stand-in (ApiStub.vb), kept in the company database (DSN TPC).
-- Applied by the stand-in on every connection it opens, so it survives a reload of the database.
CREATE TABLE IF NOT EXISTS api_deliverynote (
    id serial PRIMARY KEY,
    kind text NOT NULL,                     -- sales (customer note) or purchases (supplier note)
    company_id integer NOT NULL,
    transaction_id integer NOT NULL,        -- warehouse_transaction
    customer_id integer,
    supplier_id integer,
    date timestamp NOT NULL DEFAULT now(),
    pdf bytea                               -- last PDF generated; NULL until generate/pdf
);

CREATE TABLE IF NOT EXISTS api_deliverynoteline (
    id serial PRIMARY KEY,
    delivery_note_id integer NOT NULL,
    product_id integer NOT NULL,
    batch_id integer,
    stock numeric(14,3) NOT NULL,
    units numeric(14,3) NOT NULL
);
