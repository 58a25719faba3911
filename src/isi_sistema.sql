-- The library's own table: the version of each application (Numero) recorded by Sistema.sistema.
CREATE TABLE isi_sistema (
    Numero int NOT NULL PRIMARY KEY,
    VersaoCatalogo int NULL,
    versaoEXE varchar(50) NULL
);
