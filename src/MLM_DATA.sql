/* Base schema of MLM_DATA.FDB (dialect 3, UTF8), before the program's own upgrades (Frm_Main.Demarrage.vb).
   Run by isql after a CREATE DATABASE (see Database.targets). */
SET AUTODDL ON;

CREATE TABLE REGLESCOMPIL (rcNoSeq INTEGER DEFAULT 1 NOT NULL CONSTRAINT PK_REGLESCOMPIL PRIMARY KEY);
INSERT INTO REGLESCOMPIL DEFAULT VALUES;

CREATE TABLE Contact (ctNoSeq INTEGER NOT NULL CONSTRAINT PK_Contact PRIMARY KEY,
 ctPrenom1 VARCHAR(100) DEFAULT '' NOT NULL, ctPrenom2 VARCHAR(100) DEFAULT '' NOT NULL,
 ctNom1 VARCHAR(100) DEFAULT '' NOT NULL, ctNom2 VARCHAR(100) DEFAULT '' NOT NULL,
 ctDateNaiss1 DATE, ctDateNaiss2 DATE, ctCourriel VARCHAR(250) DEFAULT '' NOT NULL,
 ctTelephone1 VARCHAR(50) DEFAULT '' NOT NULL, ctTelephone2 VARCHAR(50) DEFAULT '' NOT NULL,
 ctTelephone3 VARCHAR(50) DEFAULT '' NOT NULL, ctDescrTel1 VARCHAR(50) DEFAULT '' NOT NULL,
 ctDescrTel2 VARCHAR(50) DEFAULT '' NOT NULL, ctDescrTel3 VARCHAR(50) DEFAULT '' NOT NULL,
 ctTelecopieur VARCHAR(50) DEFAULT '' NOT NULL, ctAdresse1 VARCHAR(250) DEFAULT '' NOT NULL,
 ctAdresse2 VARCHAR(250) DEFAULT '' NOT NULL, ctVille VARCHAR(100) DEFAULT '' NOT NULL,
 ctProvince VARCHAR(100) DEFAULT '' NOT NULL, ctPays VARCHAR(100) DEFAULT '' NOT NULL,
 ctCodePostal VARCHAR(20) DEFAULT '' NOT NULL, ctType INTEGER DEFAULT 1 NOT NULL, ctDateAdhesion DATE,
 ctNomUsager VARCHAR(100) DEFAULT '' NOT NULL, ctNoParrain INTEGER DEFAULT 0 NOT NULL,
 ctNiveau INTEGER DEFAULT 0 NOT NULL, ctPhoto1 VARCHAR(500) DEFAULT '' NOT NULL,
 ctNote VARCHAR(4000) DEFAULT '' NOT NULL, ctInactif SMALLINT DEFAULT 0 NOT NULL);

CREATE TABLE ContactRappel (crNoSeq INTEGER NOT NULL CONSTRAINT PK_ContactRappel PRIMARY KEY,
 crNoContact INTEGER DEFAULT 0 NOT NULL, crTypeRappel INTEGER DEFAULT 1 NOT NULL,
 crDescrAutres VARCHAR(250) DEFAULT '' NOT NULL, crNextDueDate DATE, crLastPerformed DATE);

CREATE TABLE ListeRappel (lrNoSeq INTEGER NOT NULL CONSTRAINT PK_ListeRappel PRIMARY KEY,
 lrTypeRappel INTEGER DEFAULT 1 NOT NULL, lrDescrAutres VARCHAR(250) DEFAULT '' NOT NULL,
 lrIntervalleNB INTEGER DEFAULT 0 NOT NULL);

CREATE TABLE Messages_Enr (meNoSeq INTEGER NOT NULL CONSTRAINT PK_Messages_Enr PRIMARY KEY,
 meSujet VARCHAR(250) DEFAULT '' NOT NULL, meDescription VARCHAR(250) DEFAULT '' NOT NULL,
 meAttachFichier1 VARCHAR(500) DEFAULT '' NOT NULL, meAttachFichier2 VARCHAR(500) DEFAULT '' NOT NULL,
 meAttachFichier3 VARCHAR(500) DEFAULT '' NOT NULL, meAttachFichier4 VARCHAR(500) DEFAULT '' NOT NULL,
 meAttachFichier5 VARCHAR(500) DEFAULT '' NOT NULL);

CREATE TABLE GroupeRappel (grNoSeq INTEGER NOT NULL CONSTRAINT PK_GroupeRappel PRIMARY KEY,
 grCode VARCHAR(50) DEFAULT '' NOT NULL, grDescr VARCHAR(250) DEFAULT '' NOT NULL,
 grNote VARCHAR(500) DEFAULT '' NOT NULL);

CREATE TABLE DetailGroupeRappel (dgrNoSeq INTEGER NOT NULL CONSTRAINT PK_DetailGroupeRappel PRIMARY KEY,
 dgrNoGroupeRappel INTEGER DEFAULT 0 NOT NULL, dgrNoRappel INTEGER DEFAULT 0 NOT NULL);

CREATE TABLE Rappel_Log (rlNoSeq INTEGER NOT NULL CONSTRAINT PK_Rappel_Log PRIMARY KEY,
 rlNoContact INTEGER DEFAULT 0 NOT NULL);

CREATE SEQUENCE GEN_Contact_ID;
CREATE SEQUENCE GEN_ContactRappel_ID;
CREATE SEQUENCE GEN_ListeRappel_ID;
CREATE SEQUENCE GEN_Messages_Enr_ID;
CREATE SEQUENCE GEN_GroupeRappel_ID;
CREATE SEQUENCE GEN_DetailGroupeRappel_ID;
CREATE SEQUENCE GEN_Rappel_Log_ID;

SET TERM ^;
create trigger Contact_bi for Contact active before insert position 0 as begin if (new.ctNoSeq is null) then new.ctNoSeq = gen_id(GEN_Contact_ID,1); end^
create trigger ContactRappel_bi for ContactRappel active before insert position 0 as begin if (new.crNoSeq is null) then new.crNoSeq = gen_id(GEN_ContactRappel_ID,1); end^
create trigger ListeRappel_bi for ListeRappel active before insert position 0 as begin if (new.lrNoSeq is null) then new.lrNoSeq = gen_id(GEN_ListeRappel_ID,1); end^
create trigger Messages_Enr_bi for Messages_Enr active before insert position 0 as begin if (new.meNoSeq is null) then new.meNoSeq = gen_id(GEN_Messages_Enr_ID,1); end^
create trigger GroupeRappel_bi for GroupeRappel active before insert position 0 as begin if (new.grNoSeq is null) then new.grNoSeq = gen_id(GEN_GroupeRappel_ID,1); end^
create trigger DetailGroupeRappel_bi for DetailGroupeRappel active before insert position 0 as begin if (new.dgrNoSeq is null) then new.dgrNoSeq = gen_id(GEN_DetailGroupeRappel_ID,1); end^
create trigger Rappel_Log_bi for Rappel_Log active before insert position 0 as begin if (new.rlNoSeq is null) then new.rlNoSeq = gen_id(GEN_Rappel_Log_ID,1); end^
SET TERM ;^

COMMIT;
