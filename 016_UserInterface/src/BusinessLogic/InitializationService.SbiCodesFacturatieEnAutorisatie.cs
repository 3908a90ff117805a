/*
 * These methods bring an existing SQL Server database up to date through BRANODEX.DataBase.
 * GetCount checks whether a marker row exists, and ExecSQL sends T-SQL batches. Some methods
 * decide with that C# check whether their one-time batches still have to run. Others are
 * repeatable because each statement carries its own IF NOT EXISTS test. Within a method, batches
 * run in a fixed order: a column is added before it is filled, customers are moved off a code
 * before the code is deleted, and columns are widened before they are rewritten.
 */
using System.Windows.Controls;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Controls;
using System.Data.SqlClient;
using System.Resources;
using System.Web;
using System.Web.Security;
using System.Windows;

namespace BusinessLogic
{
	public partial class InitializationService
	{
		/// <summary>
		/// Adds child codes, renames and merges codes, widens text columns to nvarchar and repairs
		/// accented names in tblSbiCodes and tblSbiCodeGroepen.
		/// </summary>
		private void UpdateDatabaseSbiCodes2015(BRANODEX.DataBase database)
		{
			// The migration runs only while code '56103' still exists. The third batch below
			// deletes that row, so any later call returns here and the inserts are not repeated.
			if (database.GetCount("tblSbiCodes", "Code='56103'") == 0)
			{
				return;
			}

			// Inserts five-digit leaf codes under existing four-digit parents, with HasChildren 0
			// and the group id written literally. A doubled quote such as cd''s is the T-SQL
			// escape for one apostrophe in the stored name.
			database.ExecSQL(@"
--children 4791
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('47911','Detailhandel via internet in voedingsmiddelen en drogisterijwaren',7,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('47912','Detailhandel via internet in consumentenelektronica',7,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('47913','Detailhandel via internet in boeken, tijdschriften, cd''s, dvd’s',7,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('47914','Detailhandel via internet in kleding en mode-artikelen',7,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('47915','Detailhandel via internet in huis- en tuinartikelen',7,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('47916','Detailhandel via internet in vrijetijdsartikelen',7,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('47918','Detailhandel via internet in overige non-food',7,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('47919','Detailhandel via internet in een algemeen assortiment non-food',7,0)

--children 7111
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('71111','Architecten (geen interieurarchitecten)',13,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('71112','Interieurarchitecten',13,0)

--children 7410
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('74101','Communicatie- en grafisch ontwerp',13,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('74102','Industrieel en productontwerp',13,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('74103','Interieur- en ruimtelijk ontwerp',13,0)

--children 8122
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('81221','Glazenwassen',14,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('81222','Schoorsteenvegen',14,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('81229','Overige gespecialiseerde reiniging',14,0)");

			// Flags the four parents of the rows just inserted as having children. It also moves
			// the two existing rows 6321 and 6329 to new code values; their row ids stay the same,
			// so customer references keep pointing at them.
			database.ExecSQL(@"
--children op true zetten parents
UPDATE tblSbiCodes SET HasChildren = 1 WHERE Code in ('4791','7111','7410','8122')

--andere codes voor 2 bestaande codes
UPDATE tblSbiCodes SET Code = '6391' WHERE Code = '6321'
UPDATE tblSbiCodes SET Code = '6399' WHERE Code = '6329'");

			// Customers pointing at row 1090 are first moved to row 1089, so that no Klanten row
			// is left with an id of a deleted code. The delete of '56103' must come last, because
			// it is also the marker the guard above checks.
			database.ExecSQL(@"
--ijssalons naar bovenliggende code, deze hernoemen en daarna ijssalons verwijderen
UPDATE Klanten SET SbiCodeID = 1089 WHERE SbiCodeID = 1090
UPDATE tblSbiCodes SET Naam = 'Cafetaria''s, lunchrooms, snackbars, ijssalons, eetkramen e.d.' WHERE Code='56102'
DELETE FROM tblSbiCodes WHERE Code = '56103'");

			// Widens Code and Naam to nvarchar before the next batch writes accented characters
			// into them. Code becomes nvarchar(32) and the Naam columns nvarchar(1024), both NOT
			// NULL.
			database.ExecSQL(@"
-- Alter column tblSbiCodes.Code (varchar naar nvarchar)
-- Alter column tblSbiCodes.Naam (varchar naar nvarchar)
-- Alter column tblSbiCodeGroepen.Naam (varchar naar nvarchar)
ALTER TABLE tblSbiCodes ALTER COLUMN Code nvarchar (32) NOT NULL
ALTER TABLE tblSbiCodes ALTER COLUMN Naam nvarchar (1024) NOT NULL
ALTER TABLE tblSbiCodeGroepen ALTER COLUMN Naam nvarchar (1024) NOT NULL");

			// Each statement puts back an accented letter that is stored as a literal '?', which
			// is not a wildcard in T-SQL LIKE, using the letters around it as context. For example
			// 'Caf?s' becomes 'Cafés'. Order matters: 'ie?n' is replaced before 'e?n', otherwise
			// that later pattern would turn 'ie?n' into 'ieïn'. The '?t?' pattern replaces both
			// marks at once, and 'a?s' becomes an apostrophe through the doubled quote.
			database.ExecSQL(@"
--namen wijzigen met speciale karakters
UPDATE tblSbiCodeGroepen SET Naam = REPLACE(Naam,'?l','ël') WHERE Naam LIKE '%?l%'

UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'i?n','iën') WHERE Naam LIKE '%i?n%'
UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'ie?n','ieën') WHERE Naam LIKE '%ie?n%'
UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'e?l','eël') WHERE Naam LIKE '%e?l%'
UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'i?l','iël') WHERE Naam LIKE '%i?l%'

UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'f?s','fés') WHERE Naam LIKE '%f?s%'
UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'e?n','eïn') WHERE Naam LIKE '%e?n%'
UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'?t?','été') WHERE Naam LIKE '%?t?%'
UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'o?p','oöp') WHERE Naam LIKE '%o?p%'
UPDATE tblSbiCodes SET Naam = REPLACE(Naam,'a?s','a''s') WHERE Naam LIKE '%a?s%'
");
		}

		/// <summary>
		/// Removes two six-digit codes by folding them into their parents.
		/// </summary>
		private void UpdateDatabaseSbiCodes2016(BRANODEX.DataBase database)
		{
			// Proceeds only while '721121' exists. The batch deletes it, so a second call does
			// nothing.
			if (database.GetCount("tblSbiCodes", "Code='721121'") == 0)
			{
				return;
			}

			// Customers on rows 1278 and 1284 are moved to rows 1277 and 1283 first. The parents
			// '72112' and '72193' are marked childless, and only then are their children deleted.
			database.ExecSQL(@"
--2x speur- en ontwikkelingswerk naar bovenliggende codes, children op false zetten en daarna lagere niveaus verwijderen
UPDATE Klanten SET SbiCodeID = 1277 WHERE SbiCodeID = 1278
UPDATE Klanten SET SbiCodeID = 1283 WHERE SbiCodeID = 1284
UPDATE tblSbiCodes SET HasChildren = 0 WHERE Code='72112' OR Code='72193'
DELETE FROM tblSbiCodes WHERE Code = '721121' OR Code = '721931'");
		}

		/// <summary>
		/// There is no C# guard. The IF NOT EXISTS inside the SQL makes repeated calls insert code
		/// '5812' at most once.
		/// </summary>
		private void UpdateDatabaseSbiCodes2017(BRANODEX.DataBase database)
		{
			database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM tblSbiCodes WHERE Code = '5812')
BEGIN
	INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('5812','Databanken',10,0)
END
");
		}

		private void UpdateDatabaseSbiCodes2018(BRANODEX.DataBase database)
		{
			// This guard is the reverse of the earlier ones. It returns once '01499' exists, and
			// '01499' is the last row the insert batch below adds, so its presence means that
			// batch has already run through.
			if (database.GetCount("tblSbiCodes", "Code='01499'") > 0)
			{
				return;
			}

			// Adds agricultural leaf codes in group 1 beneath eleven existing four-digit parents,
			// which the next batch flags.
			database.ExecSQL(@"
--children 0113
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01131','Teelt van groenten in de volle grond',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01132','Teelt van groenten onder glas',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01133','Teelt van paddenstoelen',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01134','Teelt van aardappels en overige wortel- en knolgewassen',1,0)

--children 0119
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01191','Teelt van snijbloemen en snijheesters in de volle grond',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01192','Teelt van snijbloemen en snijheesters onder glas',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01193','Teelt van voedergewassen',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01199','Teelt van overige eenjarige gewassen (rest)',1,0)

--children 0124
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01241','Teelt van appels en peren',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01242','Teelt van steenvruchten',1,0)

--children 0125
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01251','Teelt van aardbeien in de volle grond',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01252','Teelt van aardbeien onder glas',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01253','Teelt van houtig klein fruit in de volle grond (incl. overige boomvruchten en noten)',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01254','Teelt van houtig klein fruit onder glas',1,0)

--children 0130
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01301','Teelt van bloembollen',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01302','Teelt van perkplanten in de volle grond',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01303','Teelt van perkplanten onder glas',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01304','Teelt van potplanten onder glas',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01305','Teelt van boomkwekerijgewassen in de volle grond',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01309','Teelt van overige sierplanten in de volle grond',1,0)

--children 0141
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01411','Houden van melkvee',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01412','Opfokken van jongvee voor de melkveehouderij',1,0)

--children 0142
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01421','Houden van vleeskalveren',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01422','Overige vleesveehouderij en zoogkoeienbedrijven',1,0)

--children 0145
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01451','Fokken en houden van schapen',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01452','Fokken en houden van geiten',1,0)

--children 0146
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01461','Fokvarkens- en vermeerderingsbedrijven',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01462','Vleesvarkensbedrijven',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01463','Gesloten en deels gesloten varkensbedrijven',1,0)

--children 0147
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01471','Opfokken en/of houden van leghennen',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01472','Opfokken en/of houden van vleeskuikens',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01473','Opfokken en/of houden van ouderdieren van leghennen en vleeskuikens',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01479','Opfokken en/of houden van overig pluimvee',1,0)

--children 0149
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01491','Fokken en houden van edelpelsdieren',1,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('01499','Fokken en houden van overige dieren (rest)',1,0)

");

			// The code list here must match the parents of the rows inserted above. A parent left
			// out would keep HasChildren 0 while having children.
			database.ExecSQL(@"
--children op true zetten parents
UPDATE tblSbiCodes SET HasChildren = 1 WHERE Code in ('0113','0119','0124','0125','0130','0141','0142','0145','0146','0147','0149')
");

			// Overwrites the name of '56102' that the 2015 migration set. The second update
			// matches either '872' or '8720', so both rows with that shape get the same name.
			database.ExecSQL(@"
--naamswijzigingen
UPDATE tblSbiCodes SET Naam = 'Fastfoodrestaurants, cafetaria''s, ijssalons, eetkramen e.d.' WHERE Code = '56102'
UPDATE tblSbiCodes SET Naam = 'Huizen en dagverblijven voor verstandelijk gehandicapten' WHERE Code = '872' OR Code = '8720'
");
		}

		private void UpdateDatabaseSbiCodes2019(BRANODEX.DataBase database)
		{
			// Returns once '65121', the first row the insert batch adds, already exists.
			if (database.GetCount("tblSbiCodes", "Code='65121'") > 0)
			{
				return;
			}

			// Adds two leaf codes in group 11, and the next batch flags '6512' as their parent.
			database.ExecSQL(@"
--children 0113
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('65121','Schadeverzekering exclusief zorgverzekeringen',11,0)
INSERT tblSbiCodes (Code,Naam,GroepId,HasChildren) VALUES ('65122','Zorgverzekeringen',11,0)");

			database.ExecSQL(@"
--children op true zetten parents
UPDATE tblSbiCodes SET HasChildren = 1 WHERE Code in ('6512')
");

			// Folds code 8891's two children back into it. Customers on rows 1513 and 1514 move to
			// row 1512 before '88911' and '88912' are deleted.
			database.ExecSQL(@"
--kinderopvang en peuterspeelzaalwerk naar bovenliggende code, deze hernoemen en daarna kinderopvang en peuterspeelzaalwerk verwijderen
UPDATE tblSbiCodes SET HasChildren = 0 WHERE Code in ('8891')
UPDATE Klanten SET SbiCodeID = 1512 WHERE SbiCodeID = 1513 OR SbiCodeID = 1514
DELETE FROM tblSbiCodes WHERE Code = '88911'
DELETE FROM tblSbiCodes WHERE Code = '88912'
");
		}

		/// <summary>
		/// Adds invoicing columns to Klanten and address and country columns to tblEntiteiten, then
		/// indexes LandID and links it to tblIsoLanden. Every DDL step checks INFORMATION_SCHEMA or
		/// the sys catalog first, so the method can run on each start without a C# guard.
		/// </summary>
		private void UpdateDatabaseFacturatie(BRANODEX.DataBase database)
		{
			// All added columns allow NULL except IsUrenArtikelenRegistreren. That column is NOT
			// NULL with default 1, so SQL Server fills existing customer rows with 1. The
			// decimal(5,2) percentages hold values up to 999.99.
			database.ExecSQL(@"
-- Add column Klanten.EmailDigitaleFactuur2
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'EmailDigitaleFactuur2')
BEGIN
	ALTER TABLE Klanten ADD EmailDigitaleFactuur2 [varchar](128) NULL
END

-- Add column Klanten.FactuurgroepniveauID
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'FactuurgroepniveauID')
BEGIN
	ALTER TABLE Klanten ADD FactuurgroepniveauID [int] NULL
END

-- Add column Klanten.HeeftSpecificatie
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'HeeftSpecificatie')
BEGIN
	ALTER TABLE Klanten ADD HeeftSpecificatie [bit] NULL
END

-- Add column Klanten.SpecificatiegroepniveauID
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'SpecificatiegroepniveauID')
BEGIN
	ALTER TABLE Klanten ADD SpecificatiegroepniveauID [int] NULL
END

-- Add column Klanten.SpecificatieniveauID
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'SpecificatieniveauID')
BEGIN
	ALTER TABLE Klanten ADD SpecificatieniveauID [int] NULL
END

-- Add column Klanten.FactuurTerAttentieVan
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'FactuurTerAttentieVan')
BEGIN
	ALTER TABLE Klanten ADD FactuurTerAttentieVan [varchar](256) NULL
END

-- Add column Klanten.Kortingspercentage
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'Kortingspercentage')
BEGIN
	ALTER TABLE Klanten ADD Kortingspercentage [decimal](5, 2) NULL
END

-- Add column Klanten.FactuurTekst
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'FactuurTekst')
BEGIN
	ALTER TABLE Klanten ADD FactuurTekst [varchar](1024) NULL
END

-- Add column Klanten.EmailaanhefDigitaleFactuur
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'EmailaanhefDigitaleFactuur')
BEGIN
	ALTER TABLE Klanten ADD EmailaanhefDigitaleFactuur [varchar](256) NULL
END

-- Add column Klanten.IsDigitaalFactureren
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'IsDigitaalFactureren')
BEGIN
	ALTER TABLE Klanten ADD IsDigitaalFactureren [bit] NULL
END

-- Add column Klanten.IsUrenArtikelenRegistreren
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'IsUrenArtikelenRegistreren')
BEGIN
	ALTER TABLE Klanten ADD IsUrenArtikelenRegistreren [bit] NOT NULL DEFAULT ((1))
END

-- Add column Klanten.IncassoMandaatID
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'IncassoMandaatID')
BEGIN
	ALTER TABLE Klanten ADD IncassoMandaatID [varchar](256) NULL
END

-- Add column Klanten.Opslagpercentage
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'Opslagpercentage')
BEGIN
	ALTER TABLE Klanten ADD Opslagpercentage [decimal](5, 2) NULL
END");

			// LandID is NOT NULL DEFAULT 206, so every existing row receives 206 when the column
			// is added.
			database.ExecSQL(@"
-- Add column tblEntiteiten.Straat
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblEntiteiten' AND COLUMN_NAME = 'Straat')
BEGIN
	ALTER TABLE tblEntiteiten ADD [Straat] [varchar](255) NULL
END

-- Add column tblEntiteiten.Huisnummer
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblEntiteiten' AND COLUMN_NAME = 'Huisnummer')
BEGIN
	ALTER TABLE tblEntiteiten ADD [Huisnummer] [varchar](16) NULL
END

-- Add column tblEntiteiten.Huisnummertoevoeging
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblEntiteiten' AND COLUMN_NAME = 'Huisnummertoevoeging')
BEGIN
	ALTER TABLE tblEntiteiten ADD [Huisnummertoevoeging] [varchar](255) NULL
END

-- Add column tblEntiteiten.LandID (default Nederland)
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblEntiteiten' AND COLUMN_NAME = 'LandID')
BEGIN
	ALTER TABLE tblEntiteiten ADD LandID int NOT NULL DEFAULT ((206))
END");

			// Copies the old Adres value into Straat, but only where Straat is still NULL, so a
			// repeated run does not overwrite streets already set. This runs as a separate call
			// after the column is added, because SQL Server resolves column names when it compiles
			// a batch.
			database.ExecSQL(@"
-- Initialize tblEntiteiten.Adres with the value of tblEntiteiten.Straat
UPDATE tblEntiteiten SET Straat = Adres WHERE Straat IS NULL");

			// Creates the nonclustered index on LandID only if no index with that name exists yet.
			database.ExecSQL(@"
-- Add index tblEntiteiten.LandID
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblEntiteiten]') AND name = N'IX_tblEntiteiten_LandID')
CREATE NONCLUSTERED INDEX [IX_tblEntiteiten_LandID] ON [dbo].[tblEntiteiten] 
(
	[LandID] ASC
)WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]");

			// WITH CHECK validates existing rows when the key is created. Every LandID already
			// present, including the default 206, must exist in tblIsoLanden.ID, otherwise the
			// ALTER fails.
			database.ExecSQL(@"
-- Add foreign key constraint FK_tblEntiteiten_tblIsoLanden
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblEntiteiten_tblIsoLanden]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblEntiteiten]'))
ALTER TABLE [dbo].[tblEntiteiten]  WITH CHECK ADD  CONSTRAINT [FK_tblEntiteiten_tblIsoLanden] FOREIGN KEY([LandID])
REFERENCES [dbo].[tblIsoLanden] ([ID])");

			// Enables checking of the foreign key. It runs on every call without a test, so the
			// constraint must already exist from the batch above.
			database.ExecSQL(@"
ALTER TABLE [dbo].[tblEntiteiten] CHECK CONSTRAINT [FK_tblEntiteiten_tblIsoLanden]");
		}

		/// <summary>
		/// Registers authorisation object 24001 and grants it to roles that already hold object
		/// 19001.
		/// </summary>
		private void UpdateAutorisatieobjecten(BRANODEX.DataBase database)
		{
			// Returns when exactly one row with ID 24001 exists. Otherwise both batches run, and
			// this check is the only thing stopping the grant batch from adding rows a second
			// time.
			if (database.GetCount("tblAutorisatieobjecten", "ID = 24001") == 1)
			{
				return;
			}

			// IDENTITY_INSERT must be ON to write an explicit value into the identity column ID.
			// It is switched OFF again because SQL Server allows it on for only one table per
			// session.
			database.ExecSQL(@"
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON
IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 24001)
BEGIN
    -- Add new autorisatie object SbrManager (24001)
    INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving]) VALUES (24001, N'SbrManager', 0, N'Gebruik van module SBR Manager.')
END
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");

			// Copies each tblAutorisaties row for object 19001 into a row for 24001 with
			// HeeftMutatierechten 0. A role with several 19001 rows therefore gets the same number
			// of 24001 rows.
			database.ExecSQL(@"
INSERT INTO tblAutorisaties (RolID, ObjectID, HeeftMutatierechten)
SELECT RolID, 24001, 0 
FROM tblAutorisaties
WHERE ObjectID = 19001 -- TransactiepoortViewer");
		}
	}
}
