' Seeds rubric templates by sending fixed INSERT statements through a DataBase connection that the
' caller passes in. One routine builds the Afwikkellijsten template in three linked steps: a
' rubric row, a work-program code tied to the template by name, and a tblWerkprogramma row that
' joins the two by the rubric's ID. That ID is looked up after the rubric insert, so that insert
' has to come first. The other three routines only append rows under the Controlelijsten template,
' and each row differs only in its sub-sub code and description. No routine checks for existing
' rows, so running one twice inserts its rows again.
Imports BRANODEX

Partial Public Class clsOnderhoud

    ''' <summary>
    ''' Builds the Afwikkellijsten template. All work goes through the caller's connection, which
    ''' this routine neither opens nor closes. There is no error handling here, so a failing ExecSQL
    ''' call propagates to the caller, and any inserts that ran before it are not undone by this
    ''' routine.
    ''' </summary>
    Private Sub MaakRubriekensjabloonAfwikkellijsten(PMdbConnClone1 As DataBase)
        ' One string is reused for every statement, and each assignment replaces the previous text
        ' completely.
        Dim sqlstring As String
        'RUBRIEK AFWIKKELLIJSTEN
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                    "                                        VALUES ('Afwikkellijsten', 'Afwikkellijsten afwerken', 'AFW', 'Jaarrekening afwikkelen', 'AFW1', 'Kies de relevante afwikkellijsten in Tab Jaarrekening afwikkelen en rond deze af', 'Afwikkellijsten')"
        ' The rubric row fills all three levels at once: Afwikkellijsten, then AFW, then AFW1. Its
        ' RubriekSjabloon equals its RubriekID. This row must exist before the ID lookup below,
        ' because that lookup searches for it by RubriekID.
        PMdbConnClone1.ExecSQL(sqlstring)
        'Gekoppeld aan bestaande rubriek die aan de eis voldoet om handmatige WP code op een verggelijkbare wijze te kunnen opnemen in bestaande Werkprogramma: Template'
        sqlstring = " INSERT INTO tblWerkProgrammaCodes (Code, Naam, Omschrijving, GekoppeldRubriekSjabloon)" & vbCrLf &
                                      "                          VALUES ('Afwikkellijsten', 'Afwikkellijsten', 'Afwikkellijsten afwerken', 'Afwikkellijsten')"
        ' The code row's GekoppeldRubriekSjabloon holds the same 'Afwikkellijsten' text as the
        ' rubric's RubriekSjabloon, so code and template are matched by equal text rather than by
        ' an ID. Editing one of these literals without the other breaks that match.
        PMdbConnClone1.ExecSQL(sqlstring)
        ' Reads the ID column of tblRubrieken, filtered only on RubriekID. If earlier runs left
        ' several rows with this RubriekID, the filter matches all of them, and which ID comes
        ' back is decided inside GetValue. CInt throws if the returned value cannot be converted
        ' to an Integer.
        Dim Rubriek As Integer = CInt(PMdbConnClone1.GetValue("ID", "tblRubrieken", "RubriekID='Afwikkellijsten'"))
        ' The integer is concatenated between single quotes, so it reaches the database as a
        ' quoted literal; an ID of 57, for example, produces VALUES ('57', 'Afwikkellijsten').
        ' StrDup(6, vbTab) adds six tab characters of whitespace, and vbCrLf elsewhere adds a line
        ' break; neither changes what the SQL means. The Code value matches the Code inserted into
        ' tblWerkProgrammaCodes above.
        sqlstring = " INSERT INTO tblWerkprogramma (Rubriek, Code)" & vbCrLf &
                                StrDup(6, vbTab) & "  VALUES ('" & Rubriek & "', 'Afwikkellijsten')"
        ' Writes the link row, which is the last step. If it fails, the rubric and code rows
        ' inserted earlier remain without a tblWerkprogramma entry.
        PMdbConnClone1.ExecSQL(sqlstring)
    End Sub

    ''' <summary>
    ''' Appends 30 rows to tblRubrieken. Every row shares RubriekID 'Controlelijsten',
    ''' RubriekOmschrijving, SubRubriekID 'CL', SubRubriekOmschrijving 'specifiek' and template
    ''' 'Controlelijsten'; only SubSubRubriekID and SubSubOmschrijving change. Unlike the
    ''' Afwikkellijsten routine, it writes no work-program code and no tblWerkprogramma link. The
    ''' statements run one by one in the order listed, so a failure partway leaves the earlier rows
    ''' in place as far as this routine is concerned.
    ''' </summary>
    Private Sub UitbreidenRubriekensjabloonControlelijsten(PMdbConnClone1 As DataBase)
        Dim sqlstring As String

        'RUBRIEK CONTRELELIJSTEN
        'Controlelijsten toevoegen
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL01', 'Afwerkingsmemorandum', 'Controlelijsten')"
        ' Each ExecSQL call sends exactly one row's statement. The blocks that follow repeat this
        ' pattern.
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL02', 'Bespreekpunten', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL03', 'Checklist kennismaking en uitbrengen offerte', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL04', 'Checklist opdrachtaanvaarding samenstellingsopdracht', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL05', 'Checklist opdrachtcontinuatie', 'Controlelijsten')"
        ' CL05 and CL04 are separate rows with separate descriptions, even though both concern
        ' engagement checklists; rows are told apart by their code, not by their wording.
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL06', 'Controlepunten bij segmentadvisering: BTW', 'Controlelijsten')"
        ' CL06 to CL11 share the 'Controlepunten bij segmentadvisering:' prefix in their
        ' descriptions, and only the text after the colon differs.
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL07', 'Controlepunten bij segmentadvisering: DGA', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL08', 'Controlepunten bij segmentadvisering: Estate-planning', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL09', 'Controlepunten bij segmentadvisering: Personeel en loon', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL10', 'Controlepunten bij segmentadvisering: VOF', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL11', 'Controlepunten bij segmentadvisering: Winstbelasting', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL12', 'Cybersecurity', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL13', 'Identificatie natuurlijk persoon', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL14', 'Identificatieformulier Wwft_Rechtspersoon', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL15', 'Rapport begeleidingsformulier', 'Controlelijsten')"
        ' CL15 is the last row in the first CL run; the next rows use codes of a different form.
        PMdbConnClone1.ExecSQL(sqlstring)

        ' The next seven rows use S-form codes (S2.01 to S5.06) instead of the CL sequence. They
        ' fall between CL15 and CL16 only in insertion order. Sorted as text, they would come
        ' after every CL code, because 'S' sorts after 'C'.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'S2.01', 'Checklist opdrachtcontinuatie SO-2022', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'S3.04', 'Model vastlegging inzicht in de entiteit SO-2022', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'S3.08', 'Model planningschecklist SO-2022', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        ' S4.011 and S4.012 have three digits after the dot, where the other S codes have two. As
        ' text they still sort after S3.08 and before S5.03, because comparison stops at the first
        ' differing character, '4' against '3' or '5'.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'S4.011', 'Werkprogramma consolidatie SO-2022', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'S4.012', 'Werkprogramma SO-2022', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'S5.03', 'Checklist opdrachtafronding SO-2022', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'S5.06', 'Checklist dossierafsluiting SO-2022', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        ' CL numbering resumes at CL16, continuing from CL15, and runs to CL23 at the end of this
        ' routine.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL16', 'Segmentadvisering Bloeiers', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL17', 'Segmentadvisering Dalers', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL18', 'Segmentadvisering Gefortuneerden', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL19', 'Segmentadvisering Groeiers', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL20', 'Segmentadvisering Overdragers', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL21', 'Segmentadvisering Starters', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL22', 'Voorblad segmentadvisering', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        ' Values sit between single quotes in the SQL text. Any new description containing an
        ' apostrophe must therefore have it doubled; otherwise it ends the literal early. None of
        ' the shown descriptions contains one. This row's 'ë' is simply part of the statement
        ' text.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL23', 'Vragenlijst Cliëntonderzoek Wwft', 'Controlelijsten')"
        ' Final insert of this routine, giving CL23. The next routine continues the numbering at
        ' CL24.
        PMdbConnClone1.ExecSQL(sqlstring)
    End Sub

    ''' <summary>
    ''' Appends three more Controlelijsten rows, CL24 to CL26, with the same fixed columns as the
    ''' larger routine. Their codes pick up right after CL23, so together the two routines form one
    ''' unbroken CL sequence plus the S-coded rows. Nothing here checks that the larger routine has
    ''' already run; calling this one alone still inserts these three rows.
    ''' </summary>
    Private Sub UitbreidenRubriekensjabloonControlelijstenMaart2024(PMdbConnClone1 As DataBase)
        Dim sqlstring As String

        ' CL24 is the first of this routine's rows. Every column except the last two matches the
        ' rows above.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL24', 'Checklist nieuwe cliënt Wwft', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL25', 'Checklist cliëntenonderzoek Wwft', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        ' CL26 ends this routine's additions. The later routine starts at CL27.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL26', 'Checklist bedrijfsverkenning Wwft', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)
    End Sub

    ''' <summary>
    ''' Adds CL27 to CL30 the same way, extending the sequence after CL26. If all three
    ''' Controlelijsten routines run exactly once, the template holds 30 + 3 + 4 = 37 rows under
    ''' RubriekID 'Controlelijsten'. A second run of any of them adds its rows again with the same
    ''' codes.
    ''' </summary>
    Private Sub UitbreidenRubriekensjabloonControlelijstenJanuari2025(PMdbConnClone1 As DataBase)
        Dim sqlstring As String

        ' CL27 is the first of four rows. As in the other routines, each row is a separate
        ' statement executed right away.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL27', 'Checklist opdrachtaanvaarding en -continuering', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL28', 'Afsluitende checklist samenstellingsverklaring', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        ' The slash in this description is plain text inside the quoted literal and has no meaning
        ' to the SQL.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL29', 'Checklist cliëntonderzoek Wwft / afgeleide identificatie', 'Controlelijsten')"
        PMdbConnClone1.ExecSQL(sqlstring)

        ' The parentheses in this description are likewise ordinary characters inside the quoted
        ' value, so they do not affect the statement's structure.
        sqlstring = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" & vbCrLf &
                                        "                                        VALUES ('Controlelijsten', 'Controlelijsten afwerken', 'CL', 'specifiek', 'CL30', 'Checklist jaarafsluiting ADV-fase (risicogericht samenstellen)', 'Controlelijsten')"
        ' Executes the last insert, CL30, which is the end of the Controlelijsten sequence written
        ' by the shown routines.
        PMdbConnClone1.ExecSQL(sqlstring)
    End Sub

End Class
