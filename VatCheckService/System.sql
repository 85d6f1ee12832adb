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

INSERT INTO AppTextMessage VALUES
  (10, 'ENG', 'Ok'), (11, 'ENG', 'Cancel'), (12, 'ENG', 'Yes'), (13, 'ENG', 'No'), (14, 'ENG', 'Retry'),
  (20, 'ENG', 'Information'), (21, 'ENG', 'Confirmation'), (22, 'ENG', 'Please wait ...'), (23, 'ENG', 'Processing ...'),
  (30, 'ENG', 'Active:'), (31, 'ENG', 'Default:'), (32, 'ENG', 'Colours:'), (33, 'ENG', 'Duplex:'),
  (50, 'ENG', 'You can buy the activation code on-line, paying by CREDIT CARD or through PAYPAL.  You will receive the code at the e-mail address you gave within a few minutes of the payment. If it has not arrived within 48 hours, write to {0}. To pay by BANK TRANSFER, please write to {0}.'),
  (51, 'ENG', 'The software is activated. If you need technical support, want to suggest an improvement or report a fault, write to {0}'),
  (54, 'ENG', 'Activation code not valid'),
  (55, 'ENG', 'The integrity check of the system files|or of the activation code has failed!||If the installation has been copied to a computer other|than the one the activation code was issued for,|or a system file has been edited by hand,|a new activation code must be requested.||In rare cases the integrity check may fail|after changes to the hardware configuration.|If you think this may be the cause,|write to {0} describing the problem in detail.'),
  (61, 'ENG', 'The current password is not valid: to change the password you must know the previous one.'),
  (100, 'ENG', 'Access to the file failed'),
  (101, 'ENG', 'Compacting the database {0} (current size: {1} KB). Wait for the message that compacting has ended before doing anything else.'),
  (102, 'ENG', '... compacting ...'),
  (103, 'ENG', 'The database has been compacted.||Previous size: {0} KB|Current size: {1} KB'),
  (104, 'ENG', '... writing the file ...'), (105, 'ENG', '... processing ...'), (106, 'ENG', '... {0}% done ...'),
  (107, 'ENG', 'Warning, the file extension has been replaced because it did not fit the export format.'),
  (108, 'ENG', 'The file already exists, overwrite it?'),
  (109, 'ENG', '... creating the folder to write the file ...'),
  (110, 'ENG', 'The name of the file to export the report to is missing.'),
  (111, 'ENG', 'Export to the file {0} finished.'),
  (112, 'ENG', 'There are no data to export.'),
  (113, 'ENG', 'Select one or more rows with the row selector.'),
  (114, 'ENG', 'Export to {0} file {1} finished.||Records exported: {2}'),
  (115, 'ENG', 'The format specification of the CSV file is missing.'),
  (116, 'ENG', 'Saved to file {0}.'),
  (117, 'ENG', 'Exporting data to {0} file ...'), (118, 'ENG', 'Exporting record {0}'), (119, 'ENG', 'Page'),
  (120, 'ENG', 'Delete the {0} selected rows?'),
  (131, 'ENG', 'Save to file'), (132, 'ENG', 'All files (*.*)|*.*'),
  (133, 'ENG', 'RTF file (*.rtf)|*.rtf|Text file (*.txt)|*.txt|All files (*.*)|*.*'),
  (134, 'ENG', '{0} file'), (135, 'ENG', '{0} file (*.{1})|*.{1}|All files (*.*)|*.*'),
  (136, 'ENG', 'File to save the report to'), (137, 'ENG', 'Cannot find the file ''{0}'''),
  (138, 'ENG', 'Operation in progress ...'), (139, 'ENG', 'Operation stopped.'),
  (200, 'ENG', 'The activation code has been registered, thank you.'),
  (201, 'ENG', 'The activation code is not valid. Check that you typed the code exactly as you received it, separators included.'),
  (202, 'ENG', 'Type the activation code you received in the box.'),
  (203, 'ENG', 'Cannot register the activation code without the installation code (CID)'),
  (204, 'ENG', 'Cannot write a file the program needs to run: check that the installation folder is not write-protected.'),
  (300, 'ENG', 'Connection succeeded.'),
  (301, 'ENG', 'The connection string is missing: choose one of the predefined strings.'),
  (302, 'ENG', 'Enter the data needed to access the proxy server, or choose another way of authenticating for internet access.'),
  (303, 'ENG', 'OK: the query ran successfully.'),
  (304, 'ENG', 'There is no SQL query.'),
  (305, 'ENG', 'The connection string is missing.'),
  (306, 'ENG', 'Enter both the server name and the database name.'),
  (1000, 'ENG', 'This is a demo version of the software|and it checks only three VAT numbers.||If you buy the activation key you will no longer have this limit.'),
  (1001, 'ENG', 'The application will now close: start the program again for the changes to take effect.'),
  (1002, 'ENG', 'Sorry, I cannot go on!'),
  (1003, 'ENG', 'Restore the software settings, clearing all the configuration parameters.'),
  (1010, 'ENG', 'File containing the VAT numbers'),
  (1011, 'ENG', 'The list of VAT numbers is to be read from the database but no SQL query has been given. Set the parameters for the data access.'),
  (1012, 'ENG', 'The list of VAT numbers is to be read from the database but no connection string has been given. Set the parameters for the data access.'),
  (1020, 'ENG', 'Check the selected VAT number.'),
  (1021, 'ENG', 'Check the {0} selected VAT numbers.'),
  (1022, 'ENG', 'Check all the listed VAT numbers ({0})'),
  (1023, 'ENG', 'There are no VAT numbers to check.'),
  (1024, 'ENG', 'The internet connection does not seem to be active!||Check, activate or restore the internet connection before going on by clicking ''Ok'', otherwise cancel the operation.'),
  (1025, 'ENG', 'Clearing previous results ...'),
  (1026, 'ENG', 'Checking ...'),
  (1027, 'ENG', 'Proxy authentication ...'),
  (1028, 'ENG', 'Check stopped.'),
  (1030, 'ENG', 'SERVICE UNAVAILABLE (retry {0})'),
  (1031, 'ENG', 'The VIES web service is not available at the moment, there may be network problems: try again later.'),
  (1032, 'ENG', '(check stopped, service unavailable:'),
  (1033, 'ENG', 'The service of the Member State the VAT number belongs to is not available at the moment: try again later with the VAT numbers starting with {0}'),
  (1034, 'ENG', 'SERVICE OF STATE {0} UNAVAILABLE (retry {1})'),
  (1035, 'ENG', 'The service of the Member State ({0}) is not available at the moment.||Go on, excluding the VAT numbers starting with {0}?||(answering NO stops the check)'),
  (1036, 'ENG', '(check stopped, service of a member state unavailable:'),
  (1037, 'ENG', 'SERVER TIMEOUT (retry {0})'),
  (1038, 'ENG', 'The VIES web service did not answer the request in time: it may be unavailable at the moment, or there may be network problems.'),
  (1039, 'ENG', 'SERVER BUSY (retry {0})'),
  (1040, 'ENG', 'The VIES web service reports that it is too busy to process the request: there may be too many connections or requests at the moment.'),
  (1041, 'ENG', 'Member State code not valid, or VAT number missing.'),
  (1042, 'ENG', 'ERR: check not done because of technical problems.'),
  (1043, 'ENG', 'ERR: code {0} not in the table of member states.'),
  (1044, 'ENG', 'Excluded from the check.'),
  (1045, 'ENG', 'ERR: missing, cannot be checked.'),
  (1050, 'ENG', 'Check of EU VAT numbers - printed on {0}'),
  (1051, 'ENG', 'Clear the content of the check result columns.'),
  (1052, 'ENG', 'Delete the whole content of the list'),
  (1053, 'ENG', 'A problem occurred, go on importing the data?');

-- AppTextForm: one row per form and language, as frmLocalizeForm saves it: items "name<5>text<5>tooltip<5>description<6>"
INSERT INTO AppTextForm VALUES ('frmMain', 'ENG',
  'frmmain' || char(5) || 'European VAT Check Service: validity check of EU VAT numbers' || char(5) || char(5) || char(6) ||
  'autoexclude' || char(5) || 'Automatically exclude the VAT numbers of a State when the service of that State is not available' || char(5) || char(5) || char(6) ||
  'cmdabout' || char(5) || 'Software info' || char(5) || 'About the software, activation key ...' || char(5) || char(6) ||
  'cmdapply' || char(5) || 'Apply' || char(5) || 'Save settings' || char(5) || char(6) ||
  'cmdcheck' || char(5) || 'Check' || char(5) || 'Check the validity of the listed VAT numbers' || char(5) || char(6) ||
  'cmdconfig' || char(5) || 'Configure' || char(5) || 'Options for importing data from a file, a database ...' || char(5) || char(6) ||
  'cmdhelp' || char(5) || 'Help' || char(5) || 'Instructions (on the web site) ...' || char(5) || char(6) ||
  'cmdimport' || char(5) || 'Import data' || char(5) || 'Import a list of VAT numbers from a file or a database' || char(5) || char(6) ||
  'cmdstopelab' || char(5) || 'Stop' || char(5) || char(5) || char(6) ||
  'groupdata' || char(5) || 'Data' || char(5) || char(5) || char(6) ||
  'groupoptions' || char(5) || 'Options' || char(5) || char(5) || char(6) ||
  'grouprequester' || char(5) || 'Requester' || char(5) || char(5) || char(6) ||
  'label1' || char(5) || 'ISO code legend' || char(5) || char(5) || char(6) ||
  'labelhelp1' || char(5) || 'The check queries the web service provided by VIES - VAT Information Exchange System of the European Community. The internet connection must be active.' || char(5) || char(5) || char(6) ||
  'labelhelp2' || char(5) || 'Enter one or more VAT numbers in the list and click "Check".' || char(13) || char(10) || char(13) || char(10) || 'The list can be imported from a file or a database. Click Configure to set the import parameters.' || char(5) || char(5) || char(6) ||
  'lblbusy1' || char(5) || 'If the VIES server is busy, retry' || char(5) || char(5) || char(6) ||
  'lblbusy2' || char(5) || 'times, after waiting' || char(5) || char(5) || char(6) ||
  'lblbusy3' || char(5) || 'seconds' || char(5) || char(5) || char(6) ||
  'lblrequestercountrycode' || char(5) || 'State' || char(5) || char(5) || char(6) ||
  'lblrequestervatnumber' || char(5) || 'VAT number' || char(5) || char(5) || char(6) ||
  'linkdisclaimer' || char(5) || 'VIES disclaimer' || char(5) || char(5) || char(6) ||
  'retryonallresponse' || char(5) || 'Retry on all the responses received from the VIES server' || char(5) || char(5) || char(6) ||
  'cmdmovefirst' || char(5) || char(5) || 'go to the first row' || char(5) || char(6) ||
  'cmdmovelast' || char(5) || char(5) || 'go to the last row' || char(5) || char(6) ||
  'lblrecord' || char(5) || char(5) || 'Row number' || char(5) || char(6) ||
  'cmdrefresh' || char(5) || char(5) || 'Reload the data from the local database' || char(5) || char(6) ||
  'cmdprint' || char(5) || 'Print' || char(5) || 'Print ...' || char(5) || char(6) ||
  'cmdexport' || char(5) || 'Export to file' || char(5) || 'Export to file ...' || char(5) || char(6) ||
  'cmdgridgroup' || char(5) || 'Group by result' || char(5) || char(5) || char(6) ||
  'cmdclear' || char(5) || 'Clear results' || char(5) || 'Clear the content of the check result columns' || char(5) || char(6) ||
  'cmddelete' || char(5) || 'Clear list' || char(5) || 'Delete the whole content of the list' || char(5) || char(6) ||
  'cmdshrink' || char(5) || 'Compact database' || char(5) || 'Compact the VatCheckService database' || char(5) || char(6) ||
  'menuform' || char(5) || 'File' || char(5) || char(5) || char(6) ||
  'menuform1' || char(5) || 'International settings' || char(5) || char(5) || char(6) ||
  'menuform11' || char(5) || 'Restore default settings' || char(5) || char(5) || char(6) ||
  'tgmenu_clearfilterbar' || char(5) || 'Clear filter' || char(5) || char(5) || char(6) ||
  'tgmenu_allowsortoff' || char(5) || 'Disable sorting on heading click' || char(5) || char(5) || char(6) ||
  'tgmenu_allowsorton' || char(5) || 'Enable sorting on heading click' || char(5) || char(5) || char(6) ||
  'tgmenu_viewnormal' || char(5) || 'Normal view' || char(5) || char(5) || char(6) ||
  'tgmenu_viewinverted' || char(5) || 'Inverted view' || char(5) || char(5) || char(6) ||
  'tgmenu_viewgroupby' || char(5) || 'Grouped view' || char(5) || char(5) || char(6) ||
  'tgmenu_groupexpand' || char(5) || 'Expand groups' || char(5) || char(5) || char(6) ||
  'tgmenu_groupcollapse' || char(5) || 'Collapse groups' || char(5) || char(5) || char(6) ||
  'tgmenu_colssizeauto' || char(5) || 'Size columns to their content' || char(5) || char(5) || char(6) ||
  'tgmenu_colssizeequal' || char(5) || 'Make column sizes uniform' || char(5) || char(5) || char(6) ||
  'tgmenu_selcols' || char(5) || 'Select all columns' || char(5) || char(5) || char(6) ||
  'tgmenu_hideselcols' || char(5) || 'Hide selected columns' || char(5) || char(5) || char(6) ||
  'tgmenu_colsopenall' || char(5) || 'Show all columns' || char(5) || char(5) || char(6) ||
  'tgmenu_selrows' || char(5) || 'Select all rows' || char(5) || char(5) || char(6) ||
  'tgdata.[caption]' || char(5) || 'Click a heading to sort, click the button beside a cell to zoom its text, click HERE for more options' || char(5) || char(5) || char(6) ||
  'tgdata.vatnumber' || char(5) || 'VAT number' || char(5) || char(5) || char(6) ||
  'tgdata.vatinfo' || char(5) || 'Info' || char(5) || char(5) || char(6) ||
  'tgdata.vatdate' || char(5) || 'Checked on' || char(5) || char(5) || char(6) ||
  'tgdata.vatchecked' || char(5) || 'Checked' || char(5) || char(5) || char(6) ||
  'tgdata.vatok' || char(5) || 'Valid' || char(5) || char(5) || char(6) ||
  'tgdata.vaterr' || char(5) || 'Error' || char(5) || char(5) || char(6) ||
  'tgdata.vatvalue' || char(5) || 'Result' || char(5) || char(5) || char(6) ||
  'tgdata.vatname' || char(5) || 'Name' || char(5) || char(5) || char(6) ||
  'tgdata.vataddress' || char(5) || 'Address' || char(5) || char(5) || char(6) ||
  'tgdata.vatrequestid' || char(5) || 'Request ID' || char(5) || char(5) || char(6));
INSERT INTO AppTextForm VALUES ('frmConfig', 'ENG',
  'frmconfig' || char(5) || 'Options and parameters for importing VAT numbers' || char(5) || char(5) || char(6) ||
  'chkproxyntml' || char(5) || 'Use the default credentials (NTLM authentication)' || char(5) || char(5) || char(6) ||
  'cmdclose' || char(5) || 'Ok' || char(5) || char(5) || char(6) ||
  'cmdconnect' || char(5) || 'Edit/Test' || char(5) || char(5) || char(6) ||
  'cmdproxytest' || char(5) || 'Test connection' || char(5) || char(5) || char(6) ||
  'cmdsqlbuild' || char(5) || char(5) || 'Set the connection string in use from the SQL Server parameters' || char(5) || char(6) ||
  'groupdatabase' || char(5) || 'Connection string, SQL query' || char(5) || char(5) || char(6) ||
  'groupfile' || char(5) || 'File' || char(5) || char(5) || char(6) ||
  'groupproxy' || char(5) || 'Proxy' || char(5) || char(5) || char(6) ||
  'groupsqlserver' || char(5) || 'if Microsoft SQL Server ...' || char(5) || char(5) || char(6) ||
  'label1' || char(5) || 'Proxy address' || char(5) || char(5) || char(6) ||
  'label2' || char(5) || 'Port' || char(5) || char(5) || char(6) ||
  'label3' || char(5) || 'Password' || char(5) || char(5) || char(6) ||
  'label4' || char(5) || 'User ID' || char(5) || char(5) || char(6) ||
  'label5' || char(5) || 'Domain' || char(5) || char(5) || char(6) ||
  'label6' || char(5) || 'Server (server\instance)' || char(5) || char(5) || char(6) ||
  'label7' || char(5) || 'Connection string in use' || char(5) || char(5) || char(6) ||
  'label8' || char(5) || 'Predefined OLE DB connection strings' || char(5) || char(5) || char(6) ||
  'label9' || char(5) || 'File name (if not given, it is asked when the list is made)' || char(5) || char(5) || char(6) ||
  'label12' || char(5) || 'Password' || char(5) || char(5) || char(6) ||
  'label13' || char(5) || 'User' || char(5) || char(5) || char(6) ||
  'label14' || char(5) || 'Database' || char(5) || char(5) || char(6) ||
  'optdatafromfile' || char(5) || 'Import from FILE' || char(5) || char(5) || char(6) ||
  'optdatafromdatabase' || char(5) || 'Import from DATABASE' || char(5) || char(5) || char(6) ||
  'optproxyuse0' || char(5) || 'Internet connection without proxy' || char(5) || char(5) || char(6) ||
  'optproxyuse1' || char(5) || 'Use the following proxy server to access the internet' || char(5) || char(5) || char(6) ||
  'tgdata_0.[caption]' || char(5) || 'SQL queries (after changing the data, move to another row to save it in the database)' || char(5) || char(5) || char(6) ||
  'tgdata_0.itemid' || char(5) || 'ID' || char(5) || char(5) || char(6) ||
  'tgdata_0.itemdes' || char(5) || 'Description' || char(5) || char(5) || char(6) ||
  'tgdata_0.itemvalue' || char(5) || 'SQL query' || char(5) || char(5) || char(6) ||
  'tgdata_0.iteminfo' || char(5) || 'Notes' || char(5) || char(5) || char(6) ||
  'tgdata_1.[caption]' || char(5) || 'After changing the data, move to another row to save it in the database.' || char(5) || char(5) || char(6) ||
  'tgdata_1.stateid' || char(5) || 'Code' || char(5) || char(5) || char(6) ||
  'tgdata_1.stateinfo' || char(5) || 'State' || char(5) || char(5) || char(6) ||
  'tgdata_1.language' || char(5) || 'Language' || char(5) || char(5) || char(6) ||
  'navback.kryptonpage1' || char(5) || 'Data source' || char(5) || char(5) || char(6) ||
  'navback.kryptonpage2' || char(5) || 'Member state codes' || char(5) || char(5) || char(6) ||
  'navback.kryptonpage3' || char(5) || 'Proxy settings' || char(5) || char(5) || char(6));
INSERT INTO AppTextForm VALUES ('frmAbout', 'ENG',
  'frmabout' || char(5) || 'About ...' || char(5) || char(5) || char(6) ||
  'cmdkeyreg' || char(5) || 'Register the code' || char(5) || char(5) || char(6) ||
  'cmdok' || char(5) || 'Ok' || char(5) || char(5) || char(6) ||
  'groupbox1' || char(5) || 'Software' || char(5) || char(5) || char(6) ||
  'groupbox2' || char(5) || 'Installation code (CID)' || char(5) || char(5) || char(6) ||
  'groupbox3' || char(5) || 'Activation code' || char(5) || char(5) || char(6) ||
  'isdemo' || char(5) || 'DEMO VERSION' || char(13) || char(10) || 'with limitations' || char(5) || char(5) || char(6) ||
  'linkbuyita' || char(5) || 'BUY THE ACTIVATION CODE (click HERE if Italian customer subject to VAT)' || char(5) || char(5) || char(6));
INSERT INTO AppTextForm VALUES ('frmDataReport', 'ENG',
  'cmdprintersettings' || char(5) || char(5) || 'Printer properties' || char(5) || char(6) ||
  'cmdprinterrefresh' || char(5) || char(5) || 'Refresh the list of printers' || char(5) || char(6) ||
  'lblrptcopies' || char(5) || 'Number of copies' || char(5) || char(5) || char(6) ||
  'chkpagelandscape' || char(5) || 'Landscape page orientation' || char(5) || char(5) || char(6) ||
  'chkpagenocolor' || char(5) || 'Monochrome printing' || char(5) || char(5) || char(6) ||
  'chkpagecollate' || char(5) || 'Collate copies' || char(5) || char(5) || char(6) ||
  'lblpapersource' || char(5) || 'Paper source' || char(5) || char(5) || char(6) ||
  'groupduplex' || char(5) || 'Two-sided' || char(5) || char(5) || char(6) ||
  'optduplex0' || char(5) || 'Default' || char(5) || char(5) || char(6) ||
  'optduplex1' || char(5) || 'Single-sided' || char(5) || char(5) || char(6) ||
  'optduplex2' || char(5) || 'Vertical' || char(5) || char(5) || char(6) ||
  'optduplex3' || char(5) || 'Horizontal' || char(5) || char(5) || char(6) ||
  'cmdpreview' || char(5) || 'Preview' || char(5) || char(5) || char(6) ||
  'cmdprint' || char(5) || 'Print' || char(5) || char(5) || char(6) ||
  'cmdundo1' || char(5) || 'Cancel' || char(5) || char(5) || char(6) ||
  'fileformat2' || char(5) || 'DOCX: Open XML Word, Microsoft Word 2007 or later' || char(5) || char(5) || char(6) ||
  'fileformat3' || char(5) || 'XLS-XML: Xml spreadsheet, opens with Microsoft Excel 2003 or later' || char(5) || char(5) || char(6) ||
  'fileformat4' || char(5) || 'RTF: opens with WordPad and Microsoft Word' || char(5) || char(5) || char(6) ||
  'fileformat5' || char(5) || 'HTML: HTML file that opens with any browser' || char(5) || char(5) || char(6) ||
  'fileformat7' || char(5) || 'CSV-1: field header row, fields delimited by semicolons' || char(5) || char(5) || char(6) ||
  'fileformat8' || char(5) || 'CSV-2: field header row, fields delimited by TAB (ASC 9)' || char(5) || char(5) || char(6) ||
  'fileformat9' || char(5) || 'CSV-3: field header row, fields delimited by commas, enclosed in double quotes if text fields' || char(5) || char(5) || char(6) ||
  'groupcsv' || char(5) || 'if CSV' || char(5) || char(5) || char(6) ||
  'localenumberformat' || char(5) || 'Numbers in the local format (if not selected, the international US format is used: 1234.56)' || char(5) || char(5) || char(6) ||
  'localedateformat' || char(5) || 'Dates in the local format (if not selected, the international ISO format is used: yyyyMMdd)' || char(5) || char(5) || char(6) ||
  'fileencoding1' || char(5) || 'UNICODE character encoding (international character set)' || char(5) || char(5) || char(6) ||
  'fileencoding2' || char(5) || 'ASCII character encoding (7-bit ASCII character set)' || char(5) || char(5) || char(6) ||
  'groupcsvwaf' || char(5) || 'Export' || char(5) || char(5) || char(6) ||
  'optrows_0' || char(5) || 'All rows' || char(5) || char(5) || char(6) ||
  'optrows_1' || char(5) || 'Selected rows' || char(5) || char(5) || char(6) ||
  'optrows_2' || char(5) || 'Current row' || char(5) || char(5) || char(6) ||
  'labelrptexportfile' || char(5) || 'File name' || char(5) || char(5) || char(6) ||
  'linksetpathdesktop' || char(5) || 'Save to desktop' || char(5) || char(5) || char(6) ||
  'linksetpathmydocuments' || char(5) || 'Save to the Documents folder' || char(5) || char(5) || char(6) ||
  'linkopenfilefolder' || char(5) || 'Open folder' || char(5) || char(5) || char(6) ||
  'export' || char(5) || 'Export' || char(5) || char(5) || char(6) ||
  'gridexportto' || char(5) || 'Other formats' || char(5) || char(5) || char(6) ||
  'cmdundo2' || char(5) || 'Cancel' || char(5) || char(5) || char(6) ||
  'navback.page0' || char(5) || 'Print' || char(5) || char(5) || char(6) ||
  'navback.page1' || char(5) || 'Export to file' || char(5) || char(5) || char(6));
INSERT INTO AppTextForm VALUES ('frmDataReportPreview', 'ENG',
  'frmdatareportpreview' || char(5) || 'Report preview' || char(5) || char(5) || char(6) ||
  'menuoption' || char(5) || 'Options' || char(5) || char(5) || char(6) ||
  'menuoutline' || char(5) || 'Document outline' || char(5) || char(5) || char(6) ||
  'menurules' || char(5) || 'Rulers' || char(5) || char(5) || char(6));
INSERT INTO AppTextForm VALUES ('frmConnectionString', 'ENG',
  'label1' || char(5) || 'Example' || char(5) || char(5) || char(6) ||
  'cmdtest' || char(5) || 'Test connection' || char(5) || char(5) || char(6) ||
  'cmdundo' || char(5) || 'Cancel' || char(5) || char(5) || char(6) ||
  'tgdata.parametro' || char(5) || 'Parameter' || char(5) || char(5) || char(6) ||
  'tgdata.valore' || char(5) || 'Value' || char(5) || char(5) || char(6));
INSERT INTO AppTextForm VALUES ('frmAppPasswordChange', 'ENG',
  'kryptonlabel1' || char(5) || 'Current password' || char(5) || char(5) || char(6) ||
  'kryptonlabel2' || char(5) || 'New password' || char(5) || char(5) || char(6) ||
  'kryptonlabel3' || char(5) || 'Type the new password again here' || char(5) || char(5) || char(6) ||
  'chknopassword' || char(5) || 'No password' || char(5) || char(5) || char(6) ||
  'chkshowchars' || char(5) || 'Show as plain text' || char(5) || char(5) || char(6));
