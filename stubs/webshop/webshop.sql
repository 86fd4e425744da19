-- Stand-in for the web shop's own tables. The web shop is a separate host program that keeps its
-- tables in the same database as the program's tpv_ tables; nothing in LorroRex creates them.
-- Only the tables and columns that the code reads or writes, with the prefix "ps" (PrefijoBDAPS,
-- from TPVDorbeNex.ini) and "_": PrefijoBDAPS & "_product" is ps_product.
-- Text columns the code tests with IsDBNull (ean13, reference) may be NULL; the others are NOT NULL.
-- Loaded by .ci/db.sh.

CREATE TABLE IF NOT EXISTS ps_address (
  id_address INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_customer INT UNSIGNED NOT NULL DEFAULT 0,
  alias VARCHAR(32) NOT NULL DEFAULT '',
  company VARCHAR(255) NOT NULL DEFAULT '',
  lastname VARCHAR(255) NOT NULL DEFAULT '',
  firstname VARCHAR(255) NOT NULL DEFAULT '',
  address1 VARCHAR(128) NOT NULL DEFAULT '',
  address2 VARCHAR(128) NOT NULL DEFAULT '',
  postcode VARCHAR(12) NOT NULL DEFAULT '',
  city VARCHAR(64) NOT NULL DEFAULT '',
  other TEXT NOT NULL DEFAULT '',
  phone VARCHAR(32) NOT NULL DEFAULT '',
  phone_mobile VARCHAR(32) NOT NULL DEFAULT '',
  dni VARCHAR(16) NOT NULL DEFAULT '',
  PRIMARY KEY (id_address)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_attribute (
  id_attribute INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_attribute_group INT UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (id_attribute)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_attribute_group_lang (
  id_attribute_group INT UNSIGNED NOT NULL,
  id_lang INT UNSIGNED NOT NULL,
  name VARCHAR(128) NOT NULL DEFAULT '',
  PRIMARY KEY (id_attribute_group, id_lang)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_attribute_lang (
  id_attribute INT UNSIGNED NOT NULL,
  id_lang INT UNSIGNED NOT NULL,
  name VARCHAR(128) NOT NULL DEFAULT '',
  PRIMARY KEY (id_attribute, id_lang)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_carrier (
  id_carrier INT UNSIGNED NOT NULL AUTO_INCREMENT,
  name VARCHAR(64) NOT NULL DEFAULT '',
  PRIMARY KEY (id_carrier)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_category (
  id_category INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_parent INT UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (id_category)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_category_lang (
  id_category INT UNSIGNED NOT NULL,
  id_shop INT UNSIGNED NOT NULL DEFAULT 1,
  id_lang INT UNSIGNED NOT NULL,
  name VARCHAR(128) NOT NULL DEFAULT '',
  PRIMARY KEY (id_category, id_shop, id_lang)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_category_product (
  id_category INT UNSIGNED NOT NULL,
  id_product INT UNSIGNED NOT NULL,
  PRIMARY KEY (id_category, id_product)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_customer (
  id_customer INT UNSIGNED NOT NULL AUTO_INCREMENT,
  firstname VARCHAR(255) NOT NULL DEFAULT '',
  lastname VARCHAR(255) NOT NULL DEFAULT '',
  email VARCHAR(255) NOT NULL DEFAULT '',
  deleted TINYINT(1) UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (id_customer)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_image (
  id_image INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_product INT UNSIGNED NOT NULL,
  cover TINYINT(1) UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (id_image)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_lang (
  id_lang INT UNSIGNED NOT NULL AUTO_INCREMENT,
  iso_code CHAR(2) NOT NULL DEFAULT '',
  PRIMARY KEY (id_lang)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_manufacturer (
  id_manufacturer INT UNSIGNED NOT NULL AUTO_INCREMENT,
  name VARCHAR(64) NOT NULL DEFAULT '',
  PRIMARY KEY (id_manufacturer)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_order_detail (
  id_order_detail INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_order INT UNSIGNED NOT NULL,
  product_id INT UNSIGNED NOT NULL,
  product_attribute_id INT UNSIGNED NOT NULL DEFAULT 0,
  product_name VARCHAR(255) NOT NULL DEFAULT '',
  product_quantity INT UNSIGNED NOT NULL DEFAULT 0,
  product_ean13 VARCHAR(13) NOT NULL DEFAULT '',
  unit_price_tax_incl DECIMAL(20,6) NOT NULL DEFAULT 0,
  PRIMARY KEY (id_order_detail)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_order_state (
  id_order_state INT UNSIGNED NOT NULL AUTO_INCREMENT,
  paid TINYINT(1) UNSIGNED NOT NULL DEFAULT 0,
  shipped TINYINT(1) UNSIGNED NOT NULL DEFAULT 0,
  delivery TINYINT(1) UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (id_order_state)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_order_state_lang (
  id_order_state INT UNSIGNED NOT NULL,
  id_lang INT UNSIGNED NOT NULL,
  name VARCHAR(64) NOT NULL DEFAULT '',
  PRIMARY KEY (id_order_state, id_lang)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_orders (
  id_order INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_customer INT UNSIGNED NOT NULL,
  id_carrier INT UNSIGNED NOT NULL DEFAULT 0,
  id_address_delivery INT UNSIGNED NOT NULL DEFAULT 0,
  current_state INT UNSIGNED NOT NULL DEFAULT 0,
  payment VARCHAR(255) NOT NULL DEFAULT '',
  gift TINYINT(1) UNSIGNED NOT NULL DEFAULT 0,
  gift_message TEXT NOT NULL DEFAULT '',
  total_paid_real DECIMAL(20,6) NOT NULL DEFAULT 0,
  date_add DATETIME NOT NULL,
  PRIMARY KEY (id_order)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_product (
  id_product INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_supplier INT UNSIGNED NOT NULL DEFAULT 0,
  id_manufacturer INT UNSIGNED NOT NULL DEFAULT 0,
  id_category_default INT UNSIGNED NOT NULL DEFAULT 0,
  id_tax_rules_group INT UNSIGNED NOT NULL DEFAULT 0,
  ean13 VARCHAR(13) NULL DEFAULT NULL,
  reference VARCHAR(64) NULL DEFAULT NULL,
  price DECIMAL(20,6) NOT NULL DEFAULT 0,
  cache_default_attribute INT UNSIGNED NOT NULL DEFAULT 0,
  date_upd DATETIME NOT NULL,
  -- Not one of the shop's own columns: the shop owner adds it by hand (see Sincronizar_Actualizaciones);
  -- the code looks for it in INFORMATION_SCHEMA and uses it when present.
  actualizar TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (id_product)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_product_attribute (
  id_product_attribute INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_product INT UNSIGNED NOT NULL,
  reference VARCHAR(64) NULL DEFAULT NULL,
  ean13 VARCHAR(13) NULL DEFAULT NULL,
  price DECIMAL(20,6) NOT NULL DEFAULT 0,
  PRIMARY KEY (id_product_attribute)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_product_attribute_combination (
  id_attribute INT UNSIGNED NOT NULL,
  id_product_attribute INT UNSIGNED NOT NULL,
  PRIMARY KEY (id_attribute, id_product_attribute)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_product_attribute_image (
  id_product_attribute INT UNSIGNED NOT NULL,
  id_image INT UNSIGNED NOT NULL,
  PRIMARY KEY (id_product_attribute, id_image)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_product_lang (
  id_product INT UNSIGNED NOT NULL,
  id_shop INT UNSIGNED NOT NULL DEFAULT 1,
  id_lang INT UNSIGNED NOT NULL,
  name VARCHAR(128) NOT NULL DEFAULT '',
  description TEXT NOT NULL DEFAULT '',
  description_short TEXT NOT NULL DEFAULT '',
  meta_description VARCHAR(512) NOT NULL DEFAULT '',
  meta_keywords VARCHAR(255) NOT NULL DEFAULT '',
  meta_title VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (id_product, id_shop, id_lang)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_product_shop (
  id_product INT UNSIGNED NOT NULL,
  id_shop INT UNSIGNED NOT NULL DEFAULT 1,
  id_category_default INT UNSIGNED NOT NULL DEFAULT 0,
  price DECIMAL(20,6) NOT NULL DEFAULT 0,
  cache_default_attribute INT UNSIGNED NOT NULL DEFAULT 0,
  PRIMARY KEY (id_product, id_shop)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_specific_price (
  id_specific_price INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_specific_price_rule INT UNSIGNED NOT NULL DEFAULT 0,
  id_cart INT UNSIGNED NOT NULL DEFAULT 0,
  id_product INT UNSIGNED NOT NULL,
  id_shop INT UNSIGNED NOT NULL DEFAULT 1,
  id_shop_group INT UNSIGNED NOT NULL DEFAULT 0,
  id_currency INT UNSIGNED NOT NULL DEFAULT 0,
  id_group INT UNSIGNED NOT NULL DEFAULT 0,
  id_customer INT UNSIGNED NOT NULL DEFAULT 0,
  id_product_attribute INT UNSIGNED NOT NULL DEFAULT 0,
  price DECIMAL(20,6) NOT NULL DEFAULT 0,
  from_quantity MEDIUMINT UNSIGNED NOT NULL DEFAULT 1,
  reduction DECIMAL(20,6) NOT NULL DEFAULT 0,
  reduction_tax TINYINT(1) NOT NULL DEFAULT 1,
  reduction_type ENUM('amount','percentage') NOT NULL DEFAULT 'amount',
  PRIMARY KEY (id_specific_price)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_stock_available (
  id_stock_available INT UNSIGNED NOT NULL AUTO_INCREMENT,
  id_product INT UNSIGNED NOT NULL,
  id_product_attribute INT UNSIGNED NOT NULL DEFAULT 0,
  quantity INT NOT NULL DEFAULT 0,
  PRIMARY KEY (id_stock_available)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_supplier (
  id_supplier INT UNSIGNED NOT NULL AUTO_INCREMENT,
  name VARCHAR(64) NOT NULL DEFAULT '',
  PRIMARY KEY (id_supplier)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_tax (
  id_tax INT UNSIGNED NOT NULL AUTO_INCREMENT,
  rate DECIMAL(10,3) NOT NULL DEFAULT 0,
  PRIMARY KEY (id_tax)
) ENGINE = InnoDB;

CREATE TABLE IF NOT EXISTS ps_tax_rule (
  id_tax_rule INT NOT NULL AUTO_INCREMENT,
  id_tax_rules_group INT NOT NULL,
  id_tax INT NOT NULL,
  PRIMARY KEY (id_tax_rule)
) ENGINE = InnoDB;
