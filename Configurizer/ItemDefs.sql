-- The configurator's database (default name Configurizer): one item definition per key,
-- Definition holding an item file's XML. LoadItemFromDB reads it.
CREATE TABLE IF NOT EXISTS ItemDefs (
    ItemDefKey varchar(100) PRIMARY KEY,
    Definition text NOT NULL
);
