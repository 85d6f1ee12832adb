-- System.vdb: schema and seed data of the program's database, built into bin/System.vdb (SQLite) by the build.
CREATE TABLE AppInfo (ItemID VARCHAR(64) NOT NULL PRIMARY KEY, ItemType SMALLINT, ItemValue VARCHAR(2048));
CREATE TABLE AppProxy (ProxyID INT NOT NULL PRIMARY KEY, ProxyUse INT, ProxyURL VARCHAR(256), ProxyPort VARCHAR(16),
  ProxyUserID VARCHAR(128), ProxyPassword VARCHAR(128), ProxyDomain VARCHAR(128));
CREATE TABLE VatData (VatNumber VARCHAR(32) NOT NULL PRIMARY KEY, VatInfo VARCHAR(1024), VatDate DATETIME,
  VatChecked BIT, VatOk BIT, VatErr BIT, VatValue VARCHAR(4000), VatName VARCHAR(1024), VatAddress VARCHAR(1024),
  VatRequestID VARCHAR(64));
CREATE TABLE VatStates (StateID VARCHAR(2) NOT NULL, StateInfo VARCHAR(64), Language VARCHAR(3) NOT NULL,
  PRIMARY KEY (StateID, Language));
CREATE TABLE AppQuery (ItemID INT NOT NULL PRIMARY KEY, ItemDes VARCHAR(128), ItemValue VARCHAR(4000), ItemInfo VARCHAR(1024));
CREATE TABLE AppConnect (ItemID INT NOT NULL PRIMARY KEY, ItemDes VARCHAR(128), ItemValue VARCHAR(1024), ItemInfo VARCHAR(1024));
CREATE TABLE AppLanguage (ItemID VARCHAR(3) NOT NULL PRIMARY KEY, ItemValue VARCHAR(64), ItemVisible BIT, ItemSort INT);
CREATE TABLE AppText (ItemID INT NOT NULL, ItemLanguage VARCHAR(3) NOT NULL, ItemTitle VARCHAR(128), ItemText TEXT,
  PRIMARY KEY (ItemID, ItemLanguage));
CREATE TABLE AppTextMessage (ItemID INT NOT NULL, ItemLanguage VARCHAR(3) NOT NULL, ItemText VARCHAR(2048),
  PRIMARY KEY (ItemID, ItemLanguage));
CREATE TABLE AppTextForm (ItemID VARCHAR(64) NOT NULL, ItemLanguage VARCHAR(3) NOT NULL, ItemValue TEXT,
  PRIMARY KEY (ItemID, ItemLanguage));

INSERT INTO AppInfo (ItemID, ItemValue) VALUES ('Language', ''), ('DateFormat', 'dd/MM/yyyy'), ('CurThousandSep', '.'),
  ('DataFrom', 'FILE'), ('DataFile', ''), ('DataConnect', ''), ('DataQueryID', ''),
  ('SqlServer', ''), ('SqlDatabase', ''), ('SqlUser', ''), ('SqlPassword', ''),
  ('RetryMax', '5'), ('RetryAfter', '5'), ('AutoExclude', '0'), ('RetryOnAllResponse', '0'),
  ('RequesterCountryCode', ''), ('RequesterVatNumber', '');
INSERT INTO AppProxy VALUES (1, 0, '', '8080', '', '', '');
INSERT INTO AppLanguage VALUES ('ITA', 'Italiano', 1, 1), ('ENG', 'English', 1, 2);

INSERT INTO VatStates VALUES ('AT', 'Austria', 'ITA'), ('BE', 'Belgio', 'ITA'), ('BG', 'Bulgaria', 'ITA'),
  ('CY', 'Cipro', 'ITA'), ('CZ', 'Repubblica Ceca', 'ITA'), ('DE', 'Germania', 'ITA'), ('DK', 'Danimarca', 'ITA'),
  ('EE', 'Estonia', 'ITA'), ('EL', 'Grecia', 'ITA'), ('ES', 'Spagna', 'ITA'), ('FI', 'Finlandia', 'ITA'),
  ('FR', 'Francia', 'ITA'), ('HR', 'Croazia', 'ITA'), ('HU', 'Ungheria', 'ITA'), ('IE', 'Irlanda', 'ITA'),
  ('IT', 'Italia', 'ITA'), ('LT', 'Lituania', 'ITA'), ('LU', 'Lussemburgo', 'ITA'), ('LV', 'Lettonia', 'ITA'),
  ('MT', 'Malta', 'ITA'), ('NL', 'Paesi Bassi', 'ITA'), ('PL', 'Polonia', 'ITA'), ('PT', 'Portogallo', 'ITA'),
  ('RO', 'Romania', 'ITA'), ('SE', 'Svezia', 'ITA'), ('SI', 'Slovenia', 'ITA'), ('SK', 'Slovacchia', 'ITA'),
  ('XI', 'Irlanda del Nord', 'ITA'),
  ('AT', 'Austria', 'ENG'), ('BE', 'Belgium', 'ENG'), ('BG', 'Bulgaria', 'ENG'), ('CY', 'Cyprus', 'ENG'),
  ('CZ', 'Czech Republic', 'ENG'), ('DE', 'Germany', 'ENG'), ('DK', 'Denmark', 'ENG'), ('EE', 'Estonia', 'ENG'),
  ('EL', 'Greece', 'ENG'), ('ES', 'Spain', 'ENG'), ('FI', 'Finland', 'ENG'), ('FR', 'France', 'ENG'),
  ('HR', 'Croatia', 'ENG'), ('HU', 'Hungary', 'ENG'), ('IE', 'Ireland', 'ENG'), ('IT', 'Italy', 'ENG'),
  ('LT', 'Lithuania', 'ENG'), ('LU', 'Luxembourg', 'ENG'), ('LV', 'Latvia', 'ENG'), ('MT', 'Malta', 'ENG'),
  ('NL', 'Netherlands', 'ENG'), ('PL', 'Poland', 'ENG'), ('PT', 'Portugal', 'ENG'), ('RO', 'Romania', 'ENG'),
  ('SE', 'Sweden', 'ENG'), ('SI', 'Slovenia', 'ENG'), ('SK', 'Slovakia', 'ENG'), ('XI', 'Northern Ireland', 'ENG');

INSERT INTO AppConnect VALUES
  (1, 'SQL Server (OLE DB)', 'Provider=SQLOLEDB;Data Source=SERVER;Initial Catalog=DATABASE;Integrated Security=SSPI;',
      'Data Source: nome del server; Initial Catalog: nome del database.'),
  (2, 'Access (Jet OLE DB)', 'Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Dati\Archivio.mdb;',
      'Data Source: percorso del file .mdb.'),
  (3, 'Access 2007 (ACE OLE DB)', 'Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\Dati\Archivio.accdb;',
      'Data Source: percorso del file .accdb.');
INSERT INTO AppQuery VALUES (1, 'Clienti', 'Select PartitaIva From Clienti Order By PartitaIva', '');

INSERT INTO AppText VALUES
  (1000, 'ITA', 'Avvertenze', 'Il programma interroga il servizio VIES della Commissione Europea, che risponde con i dati registrati dagli Stati Membri.

L''esito di una verifica riflette quanto il servizio risponde al momento della richiesta: il produttore del programma non risponde della correttezza dei dati ricevuti, né dell''uso che se ne fa.'),
  (1000, 'ENG', 'Disclaimer', 'The program queries the European Commission''s VIES service, which answers with the data recorded by the Member States.

The result of a check reflects what the service answers at the time of the request: the maker of the program is not liable for the accuracy of the data received, nor for the use made of it.'),
  (1001, 'ITA', 'Opzioni di verifica', 'Tentativi e attesa: quante volte ripetere una richiesta quando il servizio non è disponibile, e quanti secondi attendere fra un tentativo e l''altro.

Esclusione automatica: quando il servizio di uno Stato Membro non è disponibile, le successive Partite I.V.A. di quello Stato vengono escluse dalla verifica.

Riprova su tutte le risposte: ripete la richiesta anche per server non disponibile e tempo scaduto.'),
  (1001, 'ENG', 'Check options', 'Retries and delay: how many times a request is repeated when the service is unavailable, and how many seconds to wait between attempts.

Automatic exclusion: when a Member State''s service is unavailable, the later VAT numbers of that State are excluded from the check.

Retry on all responses: the request is repeated also for an unavailable server and a timeout.'),
  (1002, 'ITA', 'Richiedente', 'Indicando lo Stato e la Partita I.V.A. del richiedente, ogni verifica riceve dal servizio un codice identificativo della richiesta, che viene memorizzato con l''esito e prova la consultazione.'),
  (1002, 'ENG', 'Requester', 'With the requester''s State and VAT number, each check receives from the service an identifier of the request, which is stored with the result as proof of the consultation.');
