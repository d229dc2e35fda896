-- Download state of CFD_Principal (Class_DB). The database BD\<BD setting>.mdb is made from this
-- file when it does not exist yet. The Yes/No columns are False by default.
CREATE TABLE Descarga (
    IdDocto TEXT,
    Serie TEXT,
    Folio TEXT,
    RFC_Receptor TEXT,
    NoEmisor TEXT,
    FechaDocto DATETIME,
    FechaProceso DATETIME,
    Monto TEXT,
    TipoTransaccion TEXT,
    TipoEnvio TEXT,
    Xml BOOLEAN NOT NULL DEFAULT FALSE,
    Pdf BOOLEAN NOT NULL DEFAULT FALSE,
    Txt BOOLEAN NOT NULL DEFAULT FALSE,
    Com BOOLEAN NOT NULL DEFAULT FALSE,
    Path TEXT,
    NameFile TEXT,
    PathO TEXT,
    Perfil TEXT,
    Referencia TEXT
);

CREATE TABLE NoDescargados (
    TipoU INTEGER,
    Usuario TEXT,
    Pas TEXT,
    IdDocto TEXT,
    Rfc_Receptor TEXT,
    Formato TEXT,
    PathD TEXT,
    NameFile TEXT,
    Perfil TEXT,
    PathO TEXT,
    Query TEXT,
    Descargado BOOLEAN NOT NULL DEFAULT FALSE,
    Mover BOOLEAN NOT NULL DEFAULT FALSE
);

CREATE TABLE NoActualizados (
    IdDoc TEXT,
    RFC_Receptor TEXT,
    Formato TEXT,
    TipoU INTEGER,
    Usuario TEXT,
    Pass TEXT,
    Perfil TEXT,
    PathD TEXT,
    NombreA TEXT
);
