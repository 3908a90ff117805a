/*
 * Brings two SQL Server tables to the column layout the rest of the code expects, by sending plain
 * T-SQL batches through the BRANODEX.DataBase instance passed to each method, one batch per
 * ExecSQL call. The cleanup of tblPersoneelEigen removes default constraints, an index and then a
 * long list of columns, and every step is gated on whether the Tariefcode column still exists. The
 * update of tblPMReportSpecificaties adds five columns, each behind its own existence check
 * against INFORMATION_SCHEMA.COLUMNS. The only state the steps share is the database schema
 * itself, which is also what makes each step a no-op once it has been applied, so both methods can
 * be run again safely.
 */
namespace BusinessLogic
{
    public partial class InitializationService
    {
        /// <summary>
        /// Strips tblPersoneelEigen down in three dependent batches: default constraints, then the
        /// Tariefcode index, then the columns. SQL Server refuses to drop a column while a default
        /// constraint or index still references it, so this order cannot be changed. All three
        /// batches test the same column, Tariefcode, and only the last batch removes it. On a first
        /// run, all three batches therefore execute. On any later run, Tariefcode is gone, every IF
        /// is false, and the method changes nothing. Any new step added here must go before the
        /// column-drop batch, or its Tariefcode guard will already be false.
        /// </summary>
        private void CleanUp_Personeelstabel(BRANODEX.DataBase database)
        {
            // Drops every named default constraint that hangs on a column removed below, so the
            // column drops in the third batch are not blocked. The only check is that Tariefcode
            // exists, so the batch assumes each constraint listed exists under exactly this name
            // whenever that column does. A constraint not listed here would still block the later
            // DROP COLUMN for its column.
            database.ExecSQL(@"
            IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'Tariefcode')
            BEGIN
	            ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__ATVvT__47FBA9D6

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Dagta__3E723F9C

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Dubbe__3B95D2F1

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Eigen__4DB4832C

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Einde__4707859D

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Feest__46136164

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Gemoe__405A880E

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Kinde__3C89F72A

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Lease__4CC05EF3

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__LoonH__4EA8A765

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Overu__451F3D2B

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Parti__4242D080

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Pensi__4BCC3ABA

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Premi__442B18F2

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Premi__48EFCE0F

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Spaar__4336F4B9

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Tarie__38B96646

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Verho__4AD81681

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__VerzP__4F9CCB9E

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__WetBe__49E3F248

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Zieke__3F6663D5

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Zieke__414EAC47

                ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF_tblPersoneelEigen_Meldingen
            END");

            // The index is named Tariefcode and is dropped with the table.index form of DROP
            // INDEX. It must go before the Tariefcode column is dropped in the next batch, because
            // an indexed column cannot be removed while the index still exists. The guard is the
            // same column check, so this runs only once.
            database.ExecSQL(@"
            IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'Tariefcode')
            BEGIN
	            DROP INDEX dbo.tblPersoneelEigen.Tariefcode
            END");

            // Removes the columns themselves, with Tariefcode first; after this batch the
            // Tariefcode guard used by all three batches is false. Names are bracketed because
            // several contain slashes, spaces, percent signs, parentheses or a hyphen, which T-SQL
            // would not accept unquoted. As with the constraints, the batch expects every listed
            // column to be present when Tariefcode is.
            database.ExecSQL(@"
            IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'Tariefcode')
            BEGIN
                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Tariefcode]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [DubbelKlikOptie]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamKind1]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [GebDatumKind1]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamKind2]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [GebDatumKind2]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamKind3]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [GebDatumKind3]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamKind4]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [GebDatumKind4]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Uurloon]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Dagen/week]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Uren/Week]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [JaarsalarisInclVak]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Salaris]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bepaald/Onbepaald]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Tijdsduur]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [EvtVerlengenVoor]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [TariefgroepLoonheffing]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Dagtabel]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Betalingsperiode]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bruto/Nettoloner]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [ZiekengeldAanvullen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Aanvulling]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Gemoedsbezwaren]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [% bijz Bel OHT]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [% bijz Bel LH]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [% bijz Bel LaagTarief]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Inkomenskode]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Ziekenfonds]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamZiekenfonds]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VerzekerdenNr]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [ParticulierVerzekerd]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamVerzekeringsmatschappij]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Polisnummer]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageZKV]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Spaarloonregeling]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PeriodeSpaar]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Spaarloon/Periode]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Premiespaarregeling]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageWerkgever]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageWerknemer]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Overuren]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Werkdagen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Nacht]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [InWeekend]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NettoVergoed/Uur(1)]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NettoVergoed/Uur(2)]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NettoVergoed/Uur(3)]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Feestdagenuitkering]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BedragFeestdagenUitk]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Eindejaarsuitk]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BedragEindejaarsuitk]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Vakantdag/Jaar]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Vakanturen/Jaar]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Vakantiegeld]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [ATVvToepassing]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Dagen/Jaar]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Uren/jaar]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VasteOnknverg]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VasteRepresentatieknverg]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VasteTelefoonknverg]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Reiskostenvergoeding]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VergoedingPerKm]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [MaxKmVergoeding]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [LoonInNatura]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PeriodeKode]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PremieplVolksver]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [WetBevorderingArbeidsinpassing]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Meer/MinderLoonbelasting]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VerhoogdeOverhevelingstoeslag]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Pensioen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Ingangsdatum]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VUT-Premie]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageWerkn]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageWerkg]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [FranchisPensioenWerknemer]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BedragPensioenPremie]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bedrag pensioenpremie werknemer]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [RechtOpVakdagen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AantOpgVakDagen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [RechtOpATV]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AantOpgATV]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Reisafstand]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Vergoeding]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [DataOpgenomenDagen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Periode]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Basisperiodevan]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Basisperiodetot]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PremiePer4Weken]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [InhoudingPer4Weken]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Maandpremie]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Risicopremie]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [TeBetAmersf]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AantalDagenZiek]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Franchise WAO werknemer]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Franchise VUT werknemer]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bedrag VUT Premie werknemer]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bedrag VUT Premie werkgever]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Max VUT Premie per jaar]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [LeaseAuto]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AutoNummer]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [EigenAuto]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AutoNummer2]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Contracturen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bedrijf]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [LoonHeffingsKorting]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VerzPremieWerkgever]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [MaatschappijPensioen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PolisNummerPensioen]

                ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Meldingen]
            END");
        }

        /// <summary>
        /// Adds five columns to tblPMReportSpecificaties, one ExecSQL batch per column, each
        /// wrapped in an IF NOT EXISTS on INFORMATION_SCHEMA.COLUMNS. Because each check is
        /// separate, a table that already has some of the columns gets only the missing ones. For
        /// example, a table that has SjabloonID but not IsGrondslag skips the first batch and runs
        /// the second. Running the method on a fully updated table changes nothing. The batches do
        /// not depend on one another, so their order has no effect on the result.
        /// </summary>
        private void UpdateDatabasePMReportSpecificaties(BRANODEX.DataBase database)
        {
            // SjabloonID is added as a nullable int with no default, so rows that already exist
            // get NULL in this column. Code that reads it must handle the NULL case.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.SjabloonID
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'SjabloonID')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD SjabloonID [int] NULL
END");

            // A NOT NULL column can only be added to a table that already has rows if it comes
            // with a default. DEFAULT 0 supplies that default, and existing rows are filled with
            // 0, which reads as false for a bit column. Without the default, the ALTER would fail
            // whenever the table has data.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.IsGrondslag
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'IsGrondslag')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD IsGrondslag [bit] NOT NULL DEFAULT 0
END");

            // Same pattern as IsGrondslag: a NOT NULL bit column with DEFAULT 0, so existing rows
            // become 0 and new inserts that omit the column also get 0.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.IsGrondslagAfwijkend
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'IsGrondslagAfwijkend')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD IsGrondslagAfwijkend [bit] NOT NULL DEFAULT 0
END");

            // GrondslagCommercieel is a nullable ntext column, so existing rows start as NULL and
            // no default is needed.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.GrondslagCommercieel
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'GrondslagCommercieel')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD GrondslagCommercieel [ntext] NULL
END");

            // GrondslagFiscaal is added the same way as GrondslagCommercieel: a nullable ntext
            // column, so existing rows start as NULL and no default is needed.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.GrondslagFiscaal
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'GrondslagFiscaal')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD GrondslagFiscaal [ntext] NULL
END");
        }
    }
}
