-- Rows a blank NSistem needs: the system parameters the programs look up (Version 34, the
-- level of the server's last database step, so no step is due; DBType Access), the Admin
-- operator (password admin, every right: Dozvoli holds one byte per right, 1 = allowed, 51
-- rights) and the WebServer operator the web report works through (no rights).
INSERT INTO Sistem (Parameter, Value1) VALUES ('Version', '34');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DBType', 'Access');
INSERT INTO Sistem (Parameter, Value1) VALUES ('Language', '1');
INSERT INTO Sistem (Parameter, Value1) VALUES ('mail_Address', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('mail_Password', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('mail_SMTP_Server', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('mail_SMTP_Port', '25');
INSERT INTO Sistem (Parameter, Value1) VALUES ('mail_SSL', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('KeyLenght', '4');
INSERT INTO Sistem (Parameter, Value1) VALUES ('CardType', '1');
INSERT INTO Sistem (Parameter, Value1) VALUES ('MifareConversion', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DesfireEncryption', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('ShowFireReport', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('FireRepExpUsers', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('EvacuationReportLang', '1');
INSERT INTO Sistem (Parameter, Value1) VALUES ('EvacuationRepSave', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('EvacuationRepSaveAs', '5');
INSERT INTO Sistem (Parameter, Value1) VALUES ('EvacuationRepSaveTo', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('EvacRepSendMail', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('EvacRepMailTo', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('ShowCDInReports', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('CompanyDetails', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('WebAccessForUsers', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DefaultNetworkOnly', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('PullingCycle', '20');
INSERT INTO Sistem (Parameter, Value1) VALUES ('CommAutoStartup', 'True');
INSERT INTO Sistem (Parameter, Value1) VALUES ('FOC_MODE', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('Use_UsersShadow', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('QRSize', '290');
INSERT INTO Sistem (Parameter, Value1) VALUES ('QRMailSubject', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('QRMailBody1', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('QRMailBody2', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DataSource_S', 'Data Source=');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DataSource', '127.0.0.1');
INSERT INTO Sistem (Parameter, Value1) VALUES ('SQLServerPort_S', ',');
INSERT INTO Sistem (Parameter, Value1) VALUES ('SQLServerPort', '1433');
INSERT INTO Sistem (Parameter, Value1) VALUES ('AttachDbFilename_S', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('AttachDbFilename', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('InitialCatalog_S', ';Initial Catalog=');
INSERT INTO Sistem (Parameter, Value1) VALUES ('InitialCatalog', 'NSistem');
INSERT INTO Sistem (Parameter, Value1) VALUES ('IntegratedSecurity_S', ';Integrated Security=');
INSERT INTO Sistem (Parameter, Value1) VALUES ('IntegratedSecurity', 'False');
INSERT INTO Sistem (Parameter, Value1) VALUES ('ConnectTimeout_S', ';Connect Timeout=');
INSERT INTO Sistem (Parameter, Value1) VALUES ('ConnectTimeout', '15');
INSERT INTO Sistem (Parameter, Value1) VALUES ('UserInstance_S', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('UserInstance', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('Trusted_Connection_S', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('Trusted_Connection', '');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DBUser_S', ';User ID=');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DBUser', 'sa');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DBPassword_S', ';Password=');
INSERT INTO Sistem (Parameter, Value1) VALUES ('DBPassword', '');
INSERT INTO Operators (RedBr, Name, Lozinka, Dozvoli, Style, Shadow, HideDoors, HideInputs, HideOutputs, NoControlDoors, NoControlOutputs, HideMaps, AccessEventDetails, HideCameras)
    VALUES (1, 'Admin', 'admin', X'010101010101010101010101010101010101010101010101010101010101010101010101010101010101010101010101010101', '', 0, '', '', '', '', '', '', '', '');
INSERT INTO Operators (RedBr, Name, Lozinka, Dozvoli, Style, Shadow, HideDoors, HideInputs, HideOutputs, NoControlDoors, NoControlOutputs, HideMaps, AccessEventDetails, HideCameras)
    VALUES (2, 'WebServer', 'webserver', X'000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', '', 0, '', '', '', '', '', '', '', '');

-- The two access levels every part treats as built in: 1 unlimited, 2 no access.
INSERT INTO AccessLevels (RedBr, Name, Tabela, Floors) VALUES (1, 'Unlimited', '', '');
INSERT INTO AccessLevels (RedBr, Name, Tabela, Floors) VALUES (2, 'No access', '', '');

-- The standard 26-bit card format (RedBr 1, the format a new reader gets), editable (Fixed 0).
-- Data: 64 byte values, as frmWiegand reads them: 0 length 26; 1-12 parity location, start,
-- stop for parities 1-4 (P1 at bit 1 over bits 2-13, P2 at bit 26 over bits 14-25); 13 parity
-- types, one bit per parity (0 even, 1 odd: P1 even, P2 odd = 2); 14-15 fixed bits from/to (none);
-- 16-47 bit positions of bit 0..7 of ID low (25-18), ID high (17-10), site low (9-2), site high
-- (unused); 48-63 mask (all 0).
INSERT INTO Wiegand (RedBr, Name, Data, Fixed) VALUES (1, 'Wiegand 26', '26,1,2,13,26,14,25,0,0,0,0,0,0,2,0,0,25,24,23,22,21,20,19,18,17,16,15,14,13,12,11,10,9,8,7,6,5,4,3,2,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0', 0);

-- The two readers every part treats as built in (the screens list only readers above 2): the
-- readers of manual punches, 1 in and 2 out.
INSERT INTO Readers (RedBr, Name) VALUES (1, 'Manual punch in');
INSERT INTO Readers (RedBr, Name) VALUES (2, 'Manual punch out');
