-- Schema of the database ClickOnceSecurity: which clients' IP addresses may reach which ClickOnce
-- applications, and which published version each address gets. Run it in an empty database.

CREATE TABLE Clienti (
    IdClient int IDENTITY(1,1) PRIMARY KEY,
    Denumire nvarchar(100) NULL,
    IdUser int NULL,
    DataAct datetime NULL
)

CREATE TABLE Locatii (
    IdLocatie int IDENTITY(1,1) PRIMARY KEY,
    Denumire nvarchar(100) NULL,
    IdUser int NULL,
    DataAct datetime NULL
)

-- IdPartener is the IdClient the address belongs to. Activ and Extern are 0 or 1.
CREATE TABLE AdreseIP (
    IdAdresa int IDENTITY(1,1) PRIMARY KEY,
    Adresa nvarchar(50) NULL,
    IdPartener int NULL,
    IdLocatie int NULL,
    IdUser int NULL,
    Activ int NULL,
    Extern int NULL
)

CREATE TABLE Aplicatii (
    IdAplicatie int IDENTITY(1,1) PRIMARY KEY,
    Aplicatie nvarchar(100) NULL
)

-- Cale is the version's deployment manifest, relative to the deployment share.
CREATE TABLE Versiuni (
    IdVersiune int IDENTITY(1,1) PRIMARY KEY,
    IdAplicatie int NULL,
    Versiune nvarchar(50) NULL,
    Cale nvarchar(260) NULL,
    Comentarii nvarchar(500) NULL
)

-- One row for each application granted to an address: the version it gets and whether the
-- application is shown (AfisareAplicatie 0 or 1).
CREATE TABLE NomDrepturi (
    IdDrept int IDENTITY(1,1) PRIMARY KEY,
    IdIpAddress int NULL,
    IdAplicatie int NULL,
    IdVersiuneApp int NULL,
    AfisareAplicatie int NULL,
    IdUser int NULL,
    DataAct datetime NULL
)

CREATE TABLE LOG (
    IdLog int IDENTITY(1,1) PRIMARY KEY,
    AdresaIP nvarchar(50) NULL,
    Initiator nvarchar(100) NULL,
    OS nvarchar(100) NULL,
    URL nvarchar(500) NULL,
    Status nvarchar(50) NULL,
    DataAct datetime NULL
)
GO

-- The versions of one application: 0 the id, 1 the version, 2 = 1 for the version granted to
-- the address, 3 the manifest path relative to the deployment share, 4 the comments.
CREATE PROCEDURE CO_GetVersiuni @IdAplicatie int, @IdIpAddress int
AS
SELECT v.IdVersiune AS [Id versiune], v.Versiune,
       CASE WHEN n.IdVersiuneApp = v.IdVersiune THEN 1 ELSE 0 END AS Bifata,
       v.Cale, v.Comentarii
FROM Versiuni v (nolock)
LEFT JOIN NomDrepturi n (nolock) ON n.IdAplicatie = v.IdAplicatie AND n.IdIpAddress = @IdIpAddress
WHERE v.IdAplicatie = @IdAplicatie
ORDER BY v.IdVersiune
GO
