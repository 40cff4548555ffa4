-- Stand-in for the FNat base (an Access .mdb on Windows): the four tables with the columns that
-- Form1's SQL names, as a SQLite file. Make one with: sqlite3 FNat.mdb < stubs/FNat.sql
CREATE TABLE TEEspèces (
    Classe TEXT NOT NULL, Espèce TEXT NOT NULL, Type_Fiche TEXT, Ordre TEXT, Famille TEXT,
    Systématique INTEGER, NomF TEXT, NomS TEXT, NomA TEXT, Accès_Sécurisé BOOLEAN,
    Vérif_Doublon BOOLEAN, Pas_Exportable BOOLEAN, Exporté BOOLEAN, Commentaire TEXT,
    Sélection BOOLEAN, Pas_Exportable_WNat BOOLEAN,
    PRIMARY KEY (Classe, Espèce));
CREATE TABLE TEDesc (
    Classe TEXT NOT NULL, Espèce TEXT NOT NULL, Type_Desc TEXT, Code TEXT, Mesure TEXT,
    Valeur_Discrète TEXT, Commentaire TEXT);
CREATE TABLE TESynonymes (
    Classe TEXT NOT NULL, Espèce TEXT NOT NULL, Origine_Synonyme TEXT, Synonyme TEXT, NomF TEXT,
    NomS TEXT, TAXREF_CD_NOM TEXT, TAXREF_CD_TAXSUP TEXT, TAXREF_CD_REF TEXT);
CREATE TABLE TETerritoires (
    Classe TEXT NOT NULL, Espèce TEXT NOT NULL, Territoire TEXT NOT NULL,
    PRIMARY KEY (Classe, Espèce, Territoire));
