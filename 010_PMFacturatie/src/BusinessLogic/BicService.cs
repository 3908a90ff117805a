/*
 * Finds bank identifier codes in a static in-memory table keyed by a four-character bank ID.
 * GetBic rejects any input that is not exactly four characters, then searches the table. Bic is a
 * record of code, bank ID and bank name that only its constructor can set.
 */
using System.Collections.Generic;
using System.Linq;

namespace PM_Facturatie.BusinessLogic
{
	public class BicService
	{
		public static Bic GetBic(string bankID)
		{
			// Null or wrong-length input returns null without scanning the table; the match is
			// case-sensitive, so "abna" finds nothing while "ABNA" does.
			if (bankID == null || bankID.Length != 4)
			{
				return null;
			}
			
			// SingleOrDefault returns null when nothing matches and throws if two entries share a
			// bank ID, so bank IDs in the table must stay unique.
			return Bics.SingleOrDefault(b => b.BankID == bankID);
		}
		
		/// <summary>
		/// The list is built once when the type initialises, before GetBic can read it. In every
		/// entry the bank ID repeats the first four characters of the code. Most codes are eight
		/// characters; BOFSNL21002 has eleven.
		/// </summary>
		private static List<Bic> Bics = new List<Bic>{
			new Bic("ABNANL2A", "ABNA", "ABN AMRO BANK"), new Bic("AEGONL2U", "AEGO", "AEGON BANK"), new Bic("ANAANL21", "ANAA", "ALLIANZ NEDERLAND ASSET MANAGEMENT"), new Bic("ANDLNL2A", "ANDL", "ANADOLUBANK"), new Bic("ARBNNL22", "ARBN", "ACHMEA BANK"), new Bic("ARSNNL21", "ARSN", "ARGENTA SPAARBANK"), new Bic("ARTENL2A", "ARTE", "GE ARTESIA BANK"), new Bic("ASNBNL21", "ASNB", "ASN BANK"), new Bic("ASRBNL2R", "ASRB", "ASR BANK"), new Bic("ATBANL2A", "ATBA", "AMSTERDAM TRADE BANK"), new Bic("BBRUNL2X", "BBRU", "ING BELGIE, BREDA"), new Bic("BCDMNL22", "BCDM", "BANQUE CHAABI DU MAROC"), new Bic("BCITNL2A", "BCIT", "INTESA SANPAOLO"), new Bic("BICKNL2A", "BICK", "BINCKBANK"), new Bic("BINKNL21", "BINK", "BINCKBANK, PROF"), new Bic("BKCHNL2R", "BKCH", "BANK OF CHINA"), new Bic("BKMGNL2A", "BKMG", "BANK MENDES GANS"), new Bic("BLGWNL21", "BLGW", "BLG WONEN"), new Bic("BMEUNL21", "BMEU", "BMCE EUROSERVICES"), new Bic("BNGHNL2G", "BNGH", "BANK NEDERLANDSE GEMEENTEN"), new Bic("BNPANL2A", "BNPA", "BNP PARIBAS"), new Bic("BOFANLNX", "BOFA", "BANK OF AMERICA"), new Bic("BOFSNL21002", "BOFS", "BANK OF SCOTLAND, AMSTERDAM"), new Bic("BOTKNL2X", "BOTK", "BANK OF TOKYO-MITSUBISHI UFJ"), new Bic("BUNQNL2A", "BUNQ", "BUNQ"), new Bic("CHASNL2X", "CHAS", "JPMORGAN CHASE"), new Bic("CITCNL2A", "CITC", "CITCO BANK"), new Bic("CITINL2X", "CITI", "CITIBANK INTERNATIONAL"), new Bic("COBANL2X", "COBA", "COMMERZBANK"), new Bic("DEUTNL2N", "DEUT", "DEUTSCHE BANK (bij alle SEPA transacties)"), new Bic("DHBNNL2R", "DHBN", "DEMIR-HALK BANK"), new Bic("DLBKNL2A", "DLBK", "DELTA LLOYD BANK"), new Bic("DNIBNL2G", "DNIB", "NIBC BANK"), new Bic("FBHLNL2A", "FBHL", "CREDIT EUROPE BANK"), new Bic("FLORNL2A", "FLOR", "DE NEDERLANDSCHE BANK"), new Bic("FRBKNL2L", "FRBK", "FRIESLAND BANK"), new Bic("FRGHNL21", "FRGH", "FGH BANK"), new Bic("FVLBNL22", "FVLB", "F. VAN LANSCHOT BANKIERS"), new Bic("GILLNL2A", "GILL", "THEODOOR GILISSEN"), new Bic("HANDNL2A", "HAND", "SVENSKA HANDELSBANKEN"), new Bic("HHBANL22", "HHBA", "HOF HOORNEMAN BANKIERS"), new Bic("HSBCNL2A", "HSBC", "HSBC BANK"), new Bic("ICBKNL2A", "ICBK", "INDUSTRIAL & COMMERCIAL BANK OF CHINA"), new Bic("INGBNL2A", "INGB", "ING BANK"), new Bic("INSINL2A", "INSI", "INSINGER DE BEAUFORT"), new Bic("ISBKNL2A", "ISBK", "ISBANK"), new Bic("KABANL2A", "KABA", "YAPI KREDI BANK"), new Bic("KASANL2A", "KASA", "KAS BANK"), new Bic("KNABNL2H", "KNAB", "KNAB"), new Bic("KOEXNL2A", "KOEX", "KOREA EXCHANGE BANK"), new Bic("KREDNL2X", "KRED", "KBC BANK"), new Bic("LOCYNL2A", "LOCY", "LOMBARD ODIER DARIER HENTSCH & CIE"), new Bic("LOYDNL2A", "LOYD", "LLOYDS TSB BANK"), new Bic("LPLNNL2F", "LPLN", "LEASEPLAN CORPORATION"), new Bic("MHCBNL2A", "MHCB", "MIZUHO CORPORATE BANK"), new Bic("NNBANL2G", "NNBA", "NATIONALE-NEDERLANDEN BANK"), new Bic("NWABNL2G", "NWAB", "NEDERLANDSE WATERSCHAPSBANK"), new Bic("OVBNNL22", "OVBN", "LEVOB BANK"), new Bic("RABONL2U", "RABO", "RABOBANK"), new Bic("RBOSNL2A", "RBOS", "ROYAL BANK OF SCOTLAND"), new Bic("RBRBNL21", "RBRB", "REGIOBANK"), new Bic("SNSBNL2A", "SNSB", "SNS BANK"), new Bic("SOGENL2A", "SOGE", "SOCIETE GENERALE"), new Bic("STALNL2G", "STAL", "STAALBANKIERS"), new Bic("TEBUNL2A", "TEBU", "THE ECONOMY BANK"), new Bic("TRIONL2U", "TRIO", "TRIODOS BANK"), new Bic("UBSWNL2A", "UBSW", "UBS BANK"), new Bic("UGBINL2A", "UGBI", "GARANTIBANK INTERNATIONAL"), new Bic("VOWANL21", "VOWA", "VOLKSWAGEN BANK"), new Bic("ZWLBNL21", "ZWLB", "ZWITSERLEVENBANK"),
		};
	}
	
	public class Bic
	{
	    public string Code { get; private set; }
	    /// <summary>
	    /// GetBic compares input against this value; an entry is reachable only if it is exactly
	    /// four characters long.
	    /// </summary>
	    public string BankID { get; private set; }
	    public string Bank { get; private set; }
		
		public Bic(string code, string bankID, string bank)
		{
			Code = code;
			BankID = bankID;
			Bank = bank;
		}
	}
}
