Option Strict Off
Option Explicit On

Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblGeleideJRDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblGeleideJRRow)
        
        Private columnZoekcode As Global.System.Data.DataColumn
        
        Private columnKlantNr As Global.System.Data.DataColumn
        
        Private columnBedrijfsNaam As Global.System.Data.DataColumn
        
        Private columnJaar As Global.System.Data.DataColumn
        
        Private columnOverallDatumGereedGepland As Global.System.Data.DataColumn
        
        Private columnOverallDatumGereedNVT As Global.System.Data.DataColumn
        
        Private columnOverallDatumGereedDatum As Global.System.Data.DataColumn
        
        Private columnOverallDatumGereedOndertekening As Global.System.Data.DataColumn
        
        Private columnInvoerenCoderenKolommenBalansNVT As Global.System.Data.DataColumn
        
        Private columnInvoerenCoderenKolommenBalansOndertekening As Global.System.Data.DataColumn
        
        Private columnInvoerenCoderenKolommenBalansDatum As Global.System.Data.DataColumn
        
        Private columnControlerenBrugstatenAansluitingenOmschrijvingenNVT As Global.System.Data.DataColumn
        
        Private columnControlerenBrugstatenAansluitingenOmschrijvingenOndertekening As Global.System.Data.DataColumn
        
        Private columnControlerenBrugstatenAansluitingenOmschrijvingenDatum As Global.System.Data.DataColumn
        
        Private columnNalezenAansluitingenOmschrijvingenNVT As Global.System.Data.DataColumn
        
        Private columnNalezenAansluitingenOmschrijvingenOndertekening As Global.System.Data.DataColumn
        
        Private columnNalezenAansluitingenOmschrijvingenDatum As Global.System.Data.DataColumn
        
        Private columnCorrigerenInConceptNVT As Global.System.Data.DataColumn
        
        Private columnCorrigerenInConceptOndertekening As Global.System.Data.DataColumn
        
        Private columnCorrigerenInConceptDatum As Global.System.Data.DataColumn
        
        Private columnFiscaleJuridischeReviewNVT As Global.System.Data.DataColumn
        
        Private columnFiscaleJuridischeReviewOndertekening As Global.System.Data.DataColumn
        
        Private columnFiscaleJuridischeReviewDatum As Global.System.Data.DataColumn
        
        Private columnDossierReviewNVT As Global.System.Data.DataColumn
        
        Private columnDossierReviewOndertekening As Global.System.Data.DataColumn
        
        Private columnDossierReviewDatum As Global.System.Data.DataColumn
        
        Private columnRapportConceptUitbrengenNVT As Global.System.Data.DataColumn
        
        Private columnRapportConceptUitbrengenOndertekening As Global.System.Data.DataColumn
        
        Private columnRapportConceptUitbrengenDatum As Global.System.Data.DataColumn
        
        Private columnConceptRapportBesprokenNVT As Global.System.Data.DataColumn
        
        Private columnConceptRapportBesprokenOndertekening As Global.System.Data.DataColumn
        
        Private columnConceptRapportBesprokenDatum As Global.System.Data.DataColumn
        
        Private columnCorrigerenNavBesprekingNVT As Global.System.Data.DataColumn
        
        Private columnCorrigerenNavBesprekingOndertekening As Global.System.Data.DataColumn
        
        Private columnCorrigerenNavBesprekingDatum As Global.System.Data.DataColumn
        
        Private columnCorrigerenInDefinitiefRapportNVT As Global.System.Data.DataColumn
        
        Private columnCorrigerenInDefinitiefRapportOndertekening As Global.System.Data.DataColumn
        
        Private columnCorrigerenInDefinitiefRapportDatum As Global.System.Data.DataColumn
        
        Private columnAkkoordAccountantMetCorrectieNVT As Global.System.Data.DataColumn
        
        Private columnAkkoordAccountantMetCorrectieOndertekening As Global.System.Data.DataColumn
        
        Private columnAkkoordAccountantMetCorrectieDatum As Global.System.Data.DataColumn
        
        Private columnRapportDefinitiefNVT As Global.System.Data.DataColumn
        
        Private columnRapportDefinitiefOndertekening As Global.System.Data.DataColumn
        
        Private columnRapportDefinitiefDatum As Global.System.Data.DataColumn
        
        Private columnNotulenVaststellenJaarrekeningNVT As Global.System.Data.DataColumn
        
        Private columnNotulenVaststellenJaarrekeningOndertekening As Global.System.Data.DataColumn
        
        Private columnNotulenVaststellenJaarrekeningDatum As Global.System.Data.DataColumn
        
        Private columnPubsNVT As Global.System.Data.DataColumn
        
        Private columnPubsOndertekening As Global.System.Data.DataColumn
        
        Private columnPubsDatum As Global.System.Data.DataColumn
        
        Private columnSupplOBNVT As Global.System.Data.DataColumn
        
        Private columnSupplOBOndertekening As Global.System.Data.DataColumn
        
        Private columnSupplOBDatum As Global.System.Data.DataColumn
        
        Private columnSupplLBNVT As Global.System.Data.DataColumn
        
        Private columnSupplLBOndertekening As Global.System.Data.DataColumn
        
        Private columnSupplLBDatum As Global.System.Data.DataColumn
        
        Private columnIBNVT As Global.System.Data.DataColumn
        
        Private columnIBOndertekening As Global.System.Data.DataColumn
        
        Private columnIBDatum As Global.System.Data.DataColumn
        
        Private columnVPBNVT As Global.System.Data.DataColumn
        
        Private columnVPBOndertekening As Global.System.Data.DataColumn
        
        Private columnVPBDatum As Global.System.Data.DataColumn
        
        Private columnControlerenCorrectiesNVT As Global.System.Data.DataColumn
        
        Private columnControlerenCorrectiesOndertekening As Global.System.Data.DataColumn
        
        Private columnControlerenCorrectiesDatum As Global.System.Data.DataColumn
        
        Private columnAkkoordAccountantMetCorrectieAfwerkingNVT As Global.System.Data.DataColumn
        
        Private columnAkkoordAccountantMetCorrectieAfwerkingOndertekening As Global.System.Data.DataColumn
        
        Private columnAkkoordAccountantMetCorrectieAfwerkingDatum As Global.System.Data.DataColumn
        
        Private columnMeelezenDefinitiefRapportNVT As Global.System.Data.DataColumn
        
        Private columnMeelezenDefinitiefRapportOndertekening As Global.System.Data.DataColumn
        
        Private columnMeelezenDefinitiefRapportDatum As Global.System.Data.DataColumn
        
        Private columnRapportDefinitiefUitAfwerkingNVT As Global.System.Data.DataColumn
        
        Private columnRapportDefinitiefUitAfwerkingOndertekening As Global.System.Data.DataColumn
        
        Private columnRapportDefinitiefUitAfwerkingDatum As Global.System.Data.DataColumn
        
        Private columnVrij1NVT As Global.System.Data.DataColumn
        
        Private columnVrij1Tekst As Global.System.Data.DataColumn
        
        Private columnVrij1Ondertekening As Global.System.Data.DataColumn
        
        Private columnVrij1Datum As Global.System.Data.DataColumn
        
        Private columnVrij2NVT As Global.System.Data.DataColumn
        
        Private columnVrij2Tekst As Global.System.Data.DataColumn
        
        Private columnVrij2Ondertekening As Global.System.Data.DataColumn
        
        Private columnVrij2Datum As Global.System.Data.DataColumn
        
        Private columnVrij3NVT As Global.System.Data.DataColumn
        
        Private columnVrij3Tekst As Global.System.Data.DataColumn
        
        Private columnVrij3Ondertekening As Global.System.Data.DataColumn
        
        Private columnVrij3Datum As Global.System.Data.DataColumn
        
        Private columnExemplarenClientConceptAantal As Global.System.Data.DataColumn
        
        Private columnExemplarenClientConceptDatum As Global.System.Data.DataColumn
        
        Private columnExemplarenClientDefinitiefAantal As Global.System.Data.DataColumn
        
        Private columnExemplarenClientDefinitiefDatum As Global.System.Data.DataColumn
        
        Private columnExemplarenBankConceptAantal As Global.System.Data.DataColumn
        
        Private columnExemplarenBankConceptDatum As Global.System.Data.DataColumn
        
        Private columnExemplarenBankDefinitiefAantal As Global.System.Data.DataColumn
        
        Private columnExemplarenBankDefinitiefDatum As Global.System.Data.DataColumn
        
        Private columnExemplarenVrijOnderwerp As Global.System.Data.DataColumn
        
        Private columnExemplarenVrijConceptAantal As Global.System.Data.DataColumn
        
        Private columnExemplarenVrijConceptDatum As Global.System.Data.DataColumn
        
        Private columnExemplarenVrijDefinitiefAantal As Global.System.Data.DataColumn
        
        Private columnExemplarenVrijDefinitiefDatum As Global.System.Data.DataColumn
        
        Private columnExemplarenInternConceptAantal As Global.System.Data.DataColumn
        
        Private columnExemplarenInternConceptDatum As Global.System.Data.DataColumn
        
        Private columnExemplarenInternDefinitiefAantal As Global.System.Data.DataColumn
        
        Private columnExemplarenInternDefinitiefDatum As Global.System.Data.DataColumn
        
        Private columnAardOpdracht As Global.System.Data.DataColumn
        
        Private columnID216VoorAkkoordVennootNVT As Global.System.Data.DataColumn
        
        Private columnID216VoorAkkoordVennootOndertekening As Global.System.Data.DataColumn
        
        Private columnID216VoorAkkoordVennootDatum As Global.System.Data.DataColumn
        
        Private columnID216VoorAkkoordMedebeoordelaarNVT As Global.System.Data.DataColumn
        
        Private columnID216VoorAkkoordMedebeoordelaarOndertekening As Global.System.Data.DataColumn
        
        Private columnID216VoorAkkoordMedebeoordelaarDatum As Global.System.Data.DataColumn
        
        Private columnProblemenBijUitvoerenOpdrachtJN As Global.System.Data.DataColumn
        
        Private columnProblemenBijUitvoerenOpdrachtOndertekening As Global.System.Data.DataColumn
        
        Private columnProblemenBijUitvoerenOpdrachtDatum As Global.System.Data.DataColumn
        
        Private columnProblemenBijUitvoerenOpdrachtOpmerkingen As Global.System.Data.DataColumn
        
        Private columnProblemenBijPresentatieJN As Global.System.Data.DataColumn
        
        Private columnProblemenBijPresentatieOndertekening As Global.System.Data.DataColumn
        
        Private columnProblemenBijPresentatieDatum As Global.System.Data.DataColumn
        
        Private columnProblemenBijPresentatieOpmerkingen As Global.System.Data.DataColumn
        
        Private columnContinuiteitsProblemenJN As Global.System.Data.DataColumn
        
        Private columnContinuiteitsProblemenOndertekening As Global.System.Data.DataColumn
        
        Private columnContinuiteitsProblemenDatum As Global.System.Data.DataColumn
        
        Private columnContinuiteitsProblemenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnProblemenBijVerklaringJN As Global.System.Data.DataColumn
        
        Private columnProblemenBijVerklaringOndertekening As Global.System.Data.DataColumn
        
        Private columnProblemenBijVerklaringDatum As Global.System.Data.DataColumn
        
        Private columnProblemenBijVerklaringOpmerkingen As Global.System.Data.DataColumn
        
        Private columnTweedeLezingNodigJN As Global.System.Data.DataColumn
        
        Private columnTweedeLezingNodigOndertekening As Global.System.Data.DataColumn
        
        Private columnTweedeLezingNodigDatum As Global.System.Data.DataColumn
        
        Private columnTweedeLezingNodigOpmerkingen As Global.System.Data.DataColumn
        
        Private columnVerschillenVanMeningJN As Global.System.Data.DataColumn
        
        Private columnVerschillenVanMeningOndertekening As Global.System.Data.DataColumn
        
        Private columnVerschillenVanMeningDatum As Global.System.Data.DataColumn
        
        Private columnVerschillenVanMeningOpmerkingen As Global.System.Data.DataColumn
        
        Private columnGeenContineringVolgendJaarJN As Global.System.Data.DataColumn
        
        Private columnGeenContineringVolgendJaarOndertekening As Global.System.Data.DataColumn
        
        Private columnGeenContineringVolgendJaarDatum As Global.System.Data.DataColumn
        
        Private columnGeenContineringVolgendJaarOpmerkingen As Global.System.Data.DataColumn
        
        Private columnPlanVanAanpakGeparafeerdNVT As Global.System.Data.DataColumn
        
        Private columnPlanVanAanpakGeparafeerdOndertekening As Global.System.Data.DataColumn
        
        Private columnPlanVanAanpakGeparafeerdDatum As Global.System.Data.DataColumn
        
        Private columnPermanentDossierBijgewerktNVT As Global.System.Data.DataColumn
        
        Private columnPermanentDossierBijgewerktOndertekening As Global.System.Data.DataColumn
        
        Private columnPermanentDossierBijgewerktDatum As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenUitgevoerdNVT As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenUitgevoerdOndertekening As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenUitgevoerdDatum As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenVastgelegdNVT As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenVastgelegdOndertekening As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenVastgelegdDatum As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenBeoordeeldNVT As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenBeoordeeldOndertekening As Global.System.Data.DataColumn
        
        Private columnWerkzaamhedenBeoordeeldDatum As Global.System.Data.DataColumn
        
        Private columnAlleProblemenOpgelostNVT As Global.System.Data.DataColumn
        
        Private columnAlleProblemenOpgelostOndertekening As Global.System.Data.DataColumn
        
        Private columnAlleProblemenOpgelostDatum As Global.System.Data.DataColumn
        
        Private columnDoelstellingBereiktNVT As Global.System.Data.DataColumn
        
        Private columnDoelstellingBereiktOndertekening As Global.System.Data.DataColumn
        
        Private columnDoelstellingBereiktDatum As Global.System.Data.DataColumn
        
        Private columnBevindingenGeevalueerdNVT As Global.System.Data.DataColumn
        
        Private columnBevindingenGeevalueerdOndertekening As Global.System.Data.DataColumn
        
        Private columnBevindingenGeevalueerdDatum As Global.System.Data.DataColumn
        
        Private columnOnderzoekBalansdatumNVT As Global.System.Data.DataColumn
        
        Private columnOnderzoekBalansdatumOndertekening As Global.System.Data.DataColumn
        
        Private columnOnderzoekBalansdatumDatum As Global.System.Data.DataColumn
        
        Private columnAccountantsoordeelIsOnderbouwdNVT As Global.System.Data.DataColumn
        
        Private columnAccountantsoordeelIsOnderbouwdOndertekening As Global.System.Data.DataColumn
        
        Private columnAccountantsoordeelIsOnderbouwdDatum As Global.System.Data.DataColumn
        
        Private columnTweedeLezingPlaatsgevondenNVT As Global.System.Data.DataColumn
        
        Private columnTweedeLezingPlaatsgevondenOndertekening As Global.System.Data.DataColumn
        
        Private columnTweedeLezingPlaatsgevondenDatum As Global.System.Data.DataColumn
        
        Private columnAantekeningenOvergebrachtNVT As Global.System.Data.DataColumn
        
        Private columnAantekeningenOvergebrachtOndertekening As Global.System.Data.DataColumn
        
        Private columnAantekeningenOvergebrachtDatum As Global.System.Data.DataColumn
        
        Private columnDossiersAfgewerktNVT As Global.System.Data.DataColumn
        
        Private columnDossiersAfgewerktOndertekening As Global.System.Data.DataColumn
        
        Private columnDossiersAfgewerktDatum As Global.System.Data.DataColumn
        
        Private columnClientGetrouwdJN As Global.System.Data.DataColumn
        
        Private columnClientGetrouwdDatum As Global.System.Data.DataColumn
        
        Private columnClientGetrouwdOndertekening As Global.System.Data.DataColumn
        
        Private columnClientGetrouwdOpmerkingen As Global.System.Data.DataColumn
        
        Private columnTestamentOpgesteldJN As Global.System.Data.DataColumn
        
        Private columnTestamentOpgesteldDatum As Global.System.Data.DataColumn
        
        Private columnTestamentOpgesteldOndertekening As Global.System.Data.DataColumn
        
        Private columnTestamentOpgesteldOPmerkingen As Global.System.Data.DataColumn
        
        Private columnBedrijfsopvolgingJN As Global.System.Data.DataColumn
        
        Private columnBedrijfsopvolgingDatum As Global.System.Data.DataColumn
        
        Private columnBedrijfsopvolgingOndertekening As Global.System.Data.DataColumn
        
        Private columnBedrijfsopvolgingOpmerkingen As Global.System.Data.DataColumn
        
        Private columnExecuteurAangesteldJN As Global.System.Data.DataColumn
        
        Private columnExecuteurAangesteldDatum As Global.System.Data.DataColumn
        
        Private columnExecuteurAangesteldOndertekening As Global.System.Data.DataColumn
        
        Private columnExecuteurAangesteldOpmerkingen As Global.System.Data.DataColumn
        
        Private columnVoorzieningOndernemersrisicoJN As Global.System.Data.DataColumn
        
        Private columnVoorzieningOndernemersrisicoDatum As Global.System.Data.DataColumn
        
        Private columnVoorzieningOndernemersrisicoOndertekening As Global.System.Data.DataColumn
        
        Private columnVoorzieningOndernemersrisicoOpmerkingen As Global.System.Data.DataColumn
        
        Private columnErfbelastingSchenkingAanKinderenJN As Global.System.Data.DataColumn
        
        Private columnErfbelastingSchenkingAanKinderenDatum As Global.System.Data.DataColumn
        
        Private columnErfbelastingSchenkingAanKinderenOndertekening As Global.System.Data.DataColumn
        
        Private columnErfbelastingSchenkingAanKinderenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnPolisGeshoptJN As Global.System.Data.DataColumn
        
        Private columnPolisGeshoptDatum As Global.System.Data.DataColumn
        
        Private columnPolisGeshoptOndertekening As Global.System.Data.DataColumn
        
        Private columnPolisGeshoptOpmerkingen As Global.System.Data.DataColumn
        
        Private columnAOVAfgeslotenJN As Global.System.Data.DataColumn
        
        Private columnAOVAfgeslotenDatum As Global.System.Data.DataColumn
        
        Private columnAOVAfgeslotenOndertekening As Global.System.Data.DataColumn
        
        Private columnAOVAfgeslotenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnZiekteverzuimpolisAfgeslotenJN As Global.System.Data.DataColumn
        
        Private columnZiekteverzuimpolisAfgeslotenDatum As Global.System.Data.DataColumn
        
        Private columnZiekteverzuimpolisAfgeslotenOndertekening As Global.System.Data.DataColumn
        
        Private columnZiekteverzuimpolisAfgeslotenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnPremieverhogingBesprokenNVT As Global.System.Data.DataColumn
        
        Private columnPremieverhogingBesprokenDatum As Global.System.Data.DataColumn
        
        Private columnPremieverhogingBesprokenOndertekening As Global.System.Data.DataColumn
        
        Private columnPensioenvoorzieningenGetroffenJN As Global.System.Data.DataColumn
        
        Private columnPensioenvoorzieningenGetroffenDatum As Global.System.Data.DataColumn
        
        Private columnPensioenvoorzieningenGetroffenOndertekening As Global.System.Data.DataColumn
        
        Private columnPensioenvoorzieningenGetroffenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnDoterenFORJN As Global.System.Data.DataColumn
        
        Private columnDoterenFORDatum As Global.System.Data.DataColumn
        
        Private columnDoterenFOROndertekening As Global.System.Data.DataColumn
        
        Private columnDoterenFOROpmerkingen As Global.System.Data.DataColumn
        
        Private columnDepositogarantiestelselOverschredenJN As Global.System.Data.DataColumn
        
        Private columnDepositogarantiestelselOverschredenDatum As Global.System.Data.DataColumn
        
        Private columnDepositogarantiestelselOverschredenOndertekening As Global.System.Data.DataColumn
        
        Private columnDepositogarantiestelselOverschredenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnBVDividenduitkeringNVT As Global.System.Data.DataColumn
        
        Private columnBVDividenduitkeringDatum As Global.System.Data.DataColumn
        
        Private columnBVDividenduitkeringOndertekening As Global.System.Data.DataColumn
        
        Private columnBVDGArekeningcourantJN As Global.System.Data.DataColumn
        
        Private columnBVDGArekeningcourantDatum As Global.System.Data.DataColumn
        
        Private columnBVDGArekeningcourantOndertekening As Global.System.Data.DataColumn
        
        Private columnBVDGArekeningcourantOpmerkingen As Global.System.Data.DataColumn
        
        Private columnVOFWinstverdelingAkkoordNVT As Global.System.Data.DataColumn
        
        Private columnVOFWinstverdelingAkkoordDatum As Global.System.Data.DataColumn
        
        Private columnVOFWinstverdelingAkkoordOndertekening As Global.System.Data.DataColumn
        
        Private columnActivalijstMateriëleVasteTallanoAanwezigNVT As Global.System.Data.DataColumn
        
        Private columnActivalijstMateriëleVasteTallanoAanwezigDatum As Global.System.Data.DataColumn
        
        Private columnActivalijstMateriëleVasteTallanoAanwezigOndertekening As Global.System.Data.DataColumn
        
        Private columnOndernemingVerzekerdNVT As Global.System.Data.DataColumn
        
        Private columnOndernemingVerzekerdDatum As Global.System.Data.DataColumn
        
        Private columnOndernemingVerzekerdOndertekening As Global.System.Data.DataColumn
        
        Private columnBoekhoudingTipsJN As Global.System.Data.DataColumn
        
        Private columnBoekhoudingTipsDatum As Global.System.Data.DataColumn
        
        Private columnBoekhoudingTipsOndertekening As Global.System.Data.DataColumn
        
        Private columnBoekhoudingTipsOPmerkingen As Global.System.Data.DataColumn
        
        Private columnTevredenheidVDANVT As Global.System.Data.DataColumn
        
        Private columnTevredenheidVDADatum As Global.System.Data.DataColumn
        
        Private columnTevredenheidVDAOndertekening As Global.System.Data.DataColumn
        
        Private columnHuwelijkseVoorwaardenNVT As Global.System.Data.DataColumn
        
        Private columnHuwelijkseVoorwaardenDatum As Global.System.Data.DataColumn
        
        Private columnHuwelijkseVoorwaardenOndertekening As Global.System.Data.DataColumn
        
        Private columnPensioenPolisNVT As Global.System.Data.DataColumn
        
        Private columnPensioenPolisDatum As Global.System.Data.DataColumn
        
        Private columnPensioenPolisOndertekening As Global.System.Data.DataColumn
        
        Private columnAOVPolisNVT As Global.System.Data.DataColumn
        
        Private columnAOVPolisDatum As Global.System.Data.DataColumn
        
        Private columnAOVPolisOndertekening As Global.System.Data.DataColumn
        
        Private columnTestamentNVT As Global.System.Data.DataColumn
        
        Private columnTestamentDatum As Global.System.Data.DataColumn
        
        Private columnTestamentOndertekening As Global.System.Data.DataColumn
        
        Private columnOpdrachtbevestigingNVT As Global.System.Data.DataColumn
        
        Private columnOpdrachtbevestigingDatum As Global.System.Data.DataColumn
        
        Private columnOpdrachtbevestigingOndertekening As Global.System.Data.DataColumn
        
        Private columnIdentificatieformulierIngevuldNVT As Global.System.Data.DataColumn
        
        Private columnIdentificatieformulierIngevuldDatum As Global.System.Data.DataColumn
        
        Private columnIdentificatieformulierIngevuldOndertekening As Global.System.Data.DataColumn
        
        Private columnRekeningCourantOvereenkomstDGANVT As Global.System.Data.DataColumn
        
        Private columnRekeningCourantOvereenkomstDGADatum As Global.System.Data.DataColumn
        
        Private columnRekeningCourantOvereenkomstDGAOndertekening As Global.System.Data.DataColumn
        
        Private columnArbeidsOvereenkomstDGANVT As Global.System.Data.DataColumn
        
        Private columnArbeidsOvereenkomstDGADatum As Global.System.Data.DataColumn
        
        Private columnArbeidsOvereenkomstDGAOndertekening As Global.System.Data.DataColumn
        
        Private columnManagementsOvereenkomstNVT As Global.System.Data.DataColumn
        
        Private columnManagementsOvereenkomstDatum As Global.System.Data.DataColumn
        
        Private columnManagementsOvereenkomstOndertekening As Global.System.Data.DataColumn
        
        Private columnMachtigingElectronischVerzendenBelastingenNVT As Global.System.Data.DataColumn
        
        Private columnMachtigingElectronischVerzendenBelastingenDatum As Global.System.Data.DataColumn
        
        Private columnMachtigingElectronischVerzendenBelastingenOndertekening As Global.System.Data.DataColumn
        
        Private columnJaarrekeningAfgestemdMetChecklistJaarverslaggevingDatum As Global.System.Data.DataColumn
        
        Private columnJaarrekeningAfgestemdMetChecklistJaarverslaggevingOndertekening As Global.System.Data.DataColumn
        
        Private columnJaarrekeningAfgestemdMetChecklistJaarverslaggevingNVT As Global.System.Data.DataColumn
        
        Private columnWordtCybersecurityBinnenDirectieBesprokenJN As Global.System.Data.DataColumn
        
        Private columnWordtCybersecurityBinnenDirectieBesprokenDatum As Global.System.Data.DataColumn
        
        Private columnWordtCybersecurityBinnenDirectieBesprokenOndertekening As Global.System.Data.DataColumn
        
        Private columnWordtCybersecurityBinnenDirectieBesprokenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnWatIsHetEffectVanEenCyberaanvalJN As Global.System.Data.DataColumn
        
        Private columnWatIsHetEffectVanEenCyberaanvalDatum As Global.System.Data.DataColumn
        
        Private columnWatIsHetEffectVanEenCyberaanvalOndertekening As Global.System.Data.DataColumn
        
        Private columnWatIsHetEffectVanEenCyberaanvalOpmerkingen As Global.System.Data.DataColumn
        
        Private columnZijnBelangrijksteCyberrisicosInKaartGebrachtJN As Global.System.Data.DataColumn
        
        Private columnZijnBelangrijksteCyberrisicosInKaartGebrachtDatum As Global.System.Data.DataColumn
        
        Private columnZijnBelangrijksteCyberrisicosInKaartGebrachtOndertekening As Global.System.Data.DataColumn
        
        Private columnZijnBelangrijksteCyberrisicosInKaartGebrachtOpmerkingen As Global.System.Data.DataColumn
        
        Private columnJaarlijkseBijscholingMedewerkersJN As Global.System.Data.DataColumn
        
        Private columnJaarlijkseBijscholingMedewerkersDatum As Global.System.Data.DataColumn
        
        Private columnJaarlijkseBijscholingMedewerkersOndertekening As Global.System.Data.DataColumn
        
        Private columnJaarlijkseBijscholingMedewerkersOpmerkingen As Global.System.Data.DataColumn
        
        Private columnZijnDeBasisIThygiënemaatregelenOpOrdeJN As Global.System.Data.DataColumn
        
        Private columnZijnDeBasisIThygiënemaatregelenOpOrdeDatum As Global.System.Data.DataColumn
        
        Private columnZijnDeBasisIThygiënemaatregelenOpOrdeOndertekening As Global.System.Data.DataColumn
        
        Private columnZijnDeBasisIThygiënemaatregelenOpOrdeOpmerkingen As Global.System.Data.DataColumn
        
        Private columnZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieJN As Global.System.Data.DataColumn
        
        Private columnZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieDatum As Global.System.Data.DataColumn
        
        Private columnZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOndertekening As Global.System.Data.DataColumn
        
        Private columnZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOpmerkingen As Global.System.Data.DataColumn
        
        Private columnMaaktDeOrganisatieGebruikVanLogfilesJN As Global.System.Data.DataColumn
        
        Private columnMaaktDeOrganisatieGebruikVanLogfilesDatum As Global.System.Data.DataColumn
        
        Private columnMaaktDeOrganisatieGebruikVanLogfilesOndertekening As Global.System.Data.DataColumn
        
        Private columnMaaktDeOrganisatieGebruikVanLogfilesOpmerkingen As Global.System.Data.DataColumn
        
        Private columnIsDeOrganisatieInStaatOmDreigingenTeDetecterenJN As Global.System.Data.DataColumn
        
        Private columnIsDeOrganisatieInStaatOmDreigingenTeDetecterenDatum As Global.System.Data.DataColumn
        
        Private columnIsDeOrganisatieInStaatOmDreigingenTeDetecterenOndertekening As Global.System.Data.DataColumn
        
        Private columnIsDeOrganisatieInStaatOmDreigingenTeDetecterenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenJN As Global.System.Data.DataColumn
        
        Private columnToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenDatum As Global.System.Data.DataColumn
        
        Private columnToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenOndertekening As Global.System.Data.DataColumn
        
        Private columnToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenCommunicatieplanOpgesteldJN As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenCommunicatieplanOpgesteldDatum As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenCommunicatieplanOpgesteldOndertekening As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenCommunicatieplanOpgesteldOpmerkingen As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenCrisisplanOpgesteldJN As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenCrisisplanOpgesteldDatum As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenCrisisplanOpgesteldOndertekening As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenCrisisplanOpgesteldOpmerkingen As Global.System.Data.DataColumn
        
        Private columnOefentDeOrganisatieMetGesimuleerdeCyberincidentenJN As Global.System.Data.DataColumn
        
        Private columnOefentDeOrganisatieMetGesimuleerdeCyberincidentenDatum As Global.System.Data.DataColumn
        
        Private columnOefentDeOrganisatieMetGesimuleerdeCyberincidentenOndertekening As Global.System.Data.DataColumn
        
        Private columnOefentDeOrganisatieMetGesimuleerdeCyberincidentenOpmerkingen As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenHerstelplanOgesteldJN As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenHerstelplanOgesteldDatum As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenHerstelplanOgesteldOndertekening As Global.System.Data.DataColumn
        
        Private columnHeeftDeOrganisatieEenHerstelplanOgesteldOpmerkingen As Global.System.Data.DataColumn
        
        Private columnZijnErEfficiënteBackupvoorzieningenIngerichtJN As Global.System.Data.DataColumn
        
        Private columnZijnErEfficiënteBackupvoorzieningenIngerichtDatum As Global.System.Data.DataColumn
        
        Private columnZijnErEfficiënteBackupvoorzieningenIngerichtOndertekening As Global.System.Data.DataColumn
        
        Private columnZijnErEfficiënteBackupvoorzieningenIngerichtOpmerkingen As Global.System.Data.DataColumn
        
        Private columnZijnErLeerprocessenOntwikkeldJN As Global.System.Data.DataColumn
        
        Private columnZijnErLeerprocessenOntwikkeldDatum As Global.System.Data.DataColumn
        
        Private columnZijnErLeerprocessenOntwikkeldOndertekening As Global.System.Data.DataColumn
        
        Private columnZijnErLeerprocessenOntwikkeldOpmerkingen As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblGeleideJRRowChanging As tblGeleideJRRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblGeleideJRRowChanged As tblGeleideJRRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblGeleideJRRowDeleting As tblGeleideJRRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblGeleideJRRowDeleted As tblGeleideJRRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblGeleideJR"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ZoekcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZoekcode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property KlantNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKlantNr
            End Get
        End Property
        
    End Class
    
End Class
