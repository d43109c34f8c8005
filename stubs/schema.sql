-- Stand-in for the host's SQL Server database: schema dbo of PostgreSQL, with the tables the module maps
-- (only the columns used), the tables the stand-in host libraries write, and the database functions.
DROP SCHEMA IF EXISTS dbo CASCADE;
CREATE SCHEMA dbo;

CREATE TABLE dbo."FournMag" ("id" serial PRIMARY KEY, "nom" varchar(50));
CREATE TABLE dbo."Model" (
  "id" serial PRIMARY KEY, "nom" varchar(50) NOT NULL, "idSCat" int NOT NULL, "idFourn" int NOT NULL,
  "imageFile" varchar(256), "idGri1" int NOT NULL, "idGri2" int, "observations" varchar(255),
  "visible" boolean NOT NULL DEFAULT true, "compteNat" varchar(13), "compteExport" varchar(13), "compteCE" varchar(13),
  "compteFRExo" varchar(13), "poids" numeric(19,2) NOT NULL DEFAULT 0, "volume" numeric(19,2) NOT NULL DEFAULT 0,
  "PA" numeric(19,2) NOT NULL DEFAULT 0, "PV" numeric(19,2) NOT NULL DEFAULT 0, "unite" smallint,
  "qttMat" numeric(19,2) NOT NULL DEFAULT 0, "reference" varchar(255));
CREATE TABLE dbo."Article" (
  "id" bigserial PRIMARY KEY, "idMod" int NOT NULL DEFAULT 0, "idCoul" int NOT NULL DEFAULT 0, "idTail" int NOT NULL DEFAULT 0,
  "codeB_EAN" varchar(13), "dernierPA" numeric NOT NULL DEFAULT 0, "pv" numeric NOT NULL DEFAULT 0);
CREATE TABLE dbo."Critere" ("id" serial PRIMARY KEY, "nom" varchar(50) NOT NULL);
CREATE TABLE dbo."Mod_Crit" ("idMod" int, "idCrit" int, PRIMARY KEY ("idMod", "idCrit"));
CREATE TABLE dbo."Categorie" ("id" serial PRIMARY KEY, "nom" varchar(50) NOT NULL);
CREATE TABLE dbo."SousCategorie" ("id" serial PRIMARY KEY, "idCat" int NOT NULL, "nom" varchar(50) NOT NULL);
CREATE TABLE dbo."Cat_Gri" ("idCat" int, "idGri" int, PRIMARY KEY ("idCat", "idGri"));
CREATE TABLE dbo."Gri_Tail" ("idGri" int, "idTail" int, PRIMARY KEY ("idGri", "idTail"));
CREATE TABLE dbo."Cat_Gam" ("idCat" int, "idGam" int, PRIMARY KEY ("idCat", "idGam"));
CREATE TABLE dbo."couleur" ("id" serial PRIMARY KEY, "nom" varchar(50) NOT NULL, "idGam" int);
CREATE VIEW dbo."CouleursModeles" AS
  SELECT DISTINCT a."idMod", a."idCoul", c."nom" AS "couleur" FROM dbo."Article" a JOIN dbo."couleur" c ON c."id" = a."idCoul";
CREATE TABLE dbo."StockMag" ("idArt" bigint, "idMag" int, "quantite" numeric NOT NULL DEFAULT 0,
  "prixVente" numeric NOT NULL DEFAULT 0, PRIMARY KEY ("idArt", "idMag"));
CREATE TABLE dbo."LivraisonRetour" (
  "id" serial PRIMARY KEY, "type" int NOT NULL, "idMag" int NOT NULL, "idFourn" int NOT NULL, "numero" varchar(20) NOT NULL,
  "dateLivr" timestamp NOT NULL, "obs" varchar(255), "remise" numeric NOT NULL, "pointe" smallint NOT NULL,
  "comRetro" numeric NOT NULL, "totAtypique" numeric NOT NULL);
CREATE TABLE dbo."LigneLivr" (
  "id" serial PRIMARY KEY, "idLivr" int NOT NULL, "idArt" bigint NOT NULL, "quantite" numeric NOT NULL,
  "prixAchat" numeric NOT NULL, "prixVente" numeric NOT NULL, "prixAchatExpediteur" numeric NOT NULL);
CREATE TABLE dbo."Colis" (
  "id" bigint PRIMARY KEY, "nom" varchar(100) NOT NULL, "codeB_EAN" varchar(13) NOT NULL, "pv" numeric NOT NULL,
  "grille" varchar(50), "colisage" varchar(50), "qtt" int NOT NULL DEFAULT 0);
CREATE TABLE dbo."ColisDetail" ("id" serial PRIMARY KEY, "idColis" bigint NOT NULL, "idArt" bigint NOT NULL, "qtt" numeric NOT NULL);
CREATE TABLE dbo."LigneLivrColis" ("id" serial PRIMARY KEY, "idLivr" int NOT NULL, "idColis" bigint NOT NULL, "quantite" int NOT NULL);
CREATE TABLE dbo."AvAc" (
  "id" serial PRIMARY KEY, "idMag" int NOT NULL, "montant" numeric NOT NULL, "client" varchar(50) NOT NULL,
  "dateAvAc" timestamp NOT NULL, "idTicket" int NOT NULL, "idArt" bigint NOT NULL, "obs" text);
CREATE TABLE dbo."OBBEREX_BonMairie" (
  "Id" serial PRIMARY KEY, "idAvoir" int NOT NULL, "montantInitial" numeric(19,2) NOT NULL, "numero" varchar(50) NOT NULL,
  "nomMairie" varchar(50) NOT NULL, "adrMairie" varchar(255) NOT NULL, "telMairie" varchar(50) NOT NULL,
  "nomClient" varchar(50) NOT NULL, "telClient" varchar(50) NOT NULL, "contactMairie" varchar(50) NOT NULL,
  "montantRestant" numeric(19,2) NOT NULL, "dateSaisie" timestamp NOT NULL, "idAvoir2" int);
CREATE TABLE dbo."Numerotation" ("type" int PRIMARY KEY, "dernier" int NOT NULL);
CREATE TABLE dbo."Operation" (
  "id" serial PRIMARY KEY, "idMag" int NOT NULL, "dateOp" timestamp NOT NULL, "libelle" text NOT NULL, "montant" numeric NOT NULL,
  "quantite" numeric NOT NULL, "type" int NOT NULL, "idBon" int NOT NULL, "serveur" boolean NOT NULL, "visible" boolean NOT NULL);
CREATE TABLE dbo."StatAchat" ("id" serial PRIMARY KEY, "idBL" int NOT NULL, "idArt" bigint NOT NULL, "idMag" int NOT NULL,
  "dateStat" timestamp NOT NULL, "quantite" numeric NOT NULL, "montant" numeric NOT NULL);
CREATE TABLE dbo."EtiqColis" ("id" serial PRIMARY KEY, "idMag" int NOT NULL, "idColis" bigint NOT NULL, "nombre" int NOT NULL);
CREATE TABLE dbo."Client" ("id" serial PRIMARY KEY, "nom" varchar(50) NOT NULL, "dateCreation" date NOT NULL);
CREATE TABLE dbo."BonAchat" ("id" serial PRIMARY KEY, "idClient" int NOT NULL, "libelle" varchar(50) NOT NULL, "montant" numeric NOT NULL,
  "montantMini" numeric NOT NULL, "dateFin" timestamp NOT NULL, "remise" numeric NOT NULL);

-- A placeholder article whose id serves another record (a pack).
CREATE FUNCTION dbo."CreateArticleBidon"(INOUT "newId" bigint) AS $$
  INSERT INTO dbo."Article" DEFAULT VALUES RETURNING "id"
$$ LANGUAGE sql;

-- A colour of a range.
CREATE FUNCTION dbo."AddCoul"("idGam" int, "nom" text, INOUT "newId" int) AS $$
  INSERT INTO dbo."couleur" ("nom", "idGam") VALUES ("nom", "idGam") RETURNING "id"
$$ LANGUAGE sql;

-- An article of a model, colour and size at its purchase and sale prices; its EAN may come later (UpdateEAN).
CREATE FUNCTION dbo."AddArticle"("idArtFourn" bigint, "idMod" int, "idCoul" int, "idTail" int, "codeB_EAN" text,
    "prixAchat" numeric, "prixVente" numeric, "prixVenteMag" numeric, "etat" text, "idMag" int, INOUT "newId" bigint) AS $$
  INSERT INTO dbo."Article" ("idMod", "idCoul", "idTail", "codeB_EAN", "dernierPA", "pv")
  VALUES ("idMod", "idCoul", "idTail", "codeB_EAN", "prixAchat", "prixVente") RETURNING "id"
$$ LANGUAGE sql;

CREATE FUNCTION dbo."UpdateEAN"("idArt" bigint, "ean" text) RETURNS int AS $$
  UPDATE dbo."Article" SET "codeB_EAN" = "ean" WHERE "id" = "idArt" RETURNING 0
$$ LANGUAGE sql;

-- Purchase statistics of a voucher's lines, negative for a stock exit, in its shop or its destination shop.
CREATE FUNCTION dbo."AddStatAFromBL"("idBL" int, "sortieStock" boolean, "applyMagDest" boolean) RETURNS int AS $$
  INSERT INTO dbo."StatAchat" ("idBL", "idArt", "idMag", "dateStat", "quantite", "montant")
  SELECT b."id", l."idArt", CASE WHEN "applyMagDest" THEN b."idFourn" ELSE b."idMag" END, b."dateLivr",
         CASE WHEN "sortieStock" THEN -l."quantite" ELSE l."quantite" END,
         CASE WHEN "sortieStock" THEN -1 ELSE 1 END * l."quantite" * l."prixAchat"
  FROM dbo."LigneLivr" l JOIN dbo."LivraisonRetour" b ON b."id" = l."idLivr" WHERE b."id" = "idBL";
  SELECT 0
$$ LANGUAGE sql;
