/* Stand-in for the Millennium ERP's database (Firebird), which can't be had here: only the tables and
   columns that frmELDALOR2's "Fotos VTEX" reads (produtos, vitrine_produtos_sku, codigo_barras, cores).
   The rows come from whoever uses it (the tests insert their own). scripts/services.sh runs it once:
   isql-fb -q -user SYSDBA -password eldalor -i stubs/Millennium/millennium.sql */
CREATE DATABASE '127.0.0.1:/var/lib/firebird/eldalor/millennium.fdb' DEFAULT CHARACTER SET WIN1252;

CREATE TABLE produtos (
  produto INTEGER NOT NULL PRIMARY KEY,
  referencia VARCHAR(30) NOT NULL
);

CREATE TABLE cores (
  cor INTEGER NOT NULL PRIMARY KEY,
  descricao VARCHAR(60)
);

CREATE TABLE codigo_barras (
  barra VARCHAR(20) NOT NULL PRIMARY KEY,
  produto INTEGER NOT NULL,
  cor INTEGER NOT NULL,
  tamanho VARCHAR(10) NOT NULL,
  estampa INTEGER NOT NULL
);

CREATE TABLE vitrine_produtos_sku (
  vitrine_produto_sku INTEGER NOT NULL,
  vitrine INTEGER NOT NULL,
  produto INTEGER NOT NULL,
  cor INTEGER NOT NULL,
  tamanho VARCHAR(10) NOT NULL,
  estampa INTEGER NOT NULL,
  PRIMARY KEY (vitrine, vitrine_produto_sku)
);
COMMIT;
