using System.Collections.Generic;

namespace BRANODEX.Kvk.DataTransfer;

// Answers of the register's profile services (basisprofielen, vestigingsprofielen), read with
// camel-case property names.

public class Basisprofiel
{
    public string KvkNummer { get; set; } = null!;

    public string? IndNonMailing { get; set; }

    public string? Naam { get; set; }

    public string? StatutaireNaam { get; set; }

    public string? FormeleRegistratiedatum { get; set; }

    public MaterieleRegistratie? MaterieleRegistratie { get; set; }

    public int? TotaalWerkzamePersonen { get; set; }

    public List<Handelsnaam>? Handelsnamen { get; set; }

    public List<SbiActiviteit>? SbiActiviteiten { get; set; }
}

public class MaterieleRegistratie
{
    public string? DatumAanvang { get; set; }

    public string? DatumEinde { get; set; }
}

public class Handelsnaam
{
    public string Naam { get; set; } = null!;

    public int Volgorde { get; set; }
}

public class SbiActiviteit
{
    public string SbiCode { get; set; } = null!;

    public string? SbiOmschrijving { get; set; }

    public string? IndHoofdactiviteit { get; set; }
}

public class Eigenaar
{
    public string? Rsin { get; set; }

    public string? Rechtsvorm { get; set; }

    public string? UitgebreideRechtsvorm { get; set; }
}

public class Vestiging
{
    public string Vestigingsnummer { get; set; } = null!;

    public string KvkNummer { get; set; } = null!;

    public string? IndNonMailing { get; set; }

    public string? FormeleRegistratiedatum { get; set; }

    public MaterieleRegistratie? MaterieleRegistratie { get; set; }

    public string? IndHoofdvestiging { get; set; }

    public string? IndCommercieleVestiging { get; set; }

    public int? VoltijdWerkzamePersonen { get; set; }

    public int? DeeltijdWerkzamePersonen { get; set; }

    public int? TotaalWerkzamePersonen { get; set; }

    public List<Adres>? Adressen { get; set; }

    public List<string>? Websites { get; set; }
}

public class VestigingList
{
    public List<VestigingBasis> Vestigingen { get; set; } = new List<VestigingBasis>();
}

public class VestigingBasis
{
    public string Vestigingsnummer { get; set; } = null!;

    public string KvkNummer { get; set; } = null!;

    public string? EersteHandelsnaam { get; set; }

    public string? IndHoofdvestiging { get; set; }

    public string? IndAdresAfgeschermd { get; set; }

    public string? IndCommercieleVestiging { get; set; }

    public string? VolledigAdres { get; set; }
}

public class Adres
{
    public string? Type { get; set; }

    public string? IndAfgeschermd { get; set; }

    public string? VolledigAdres { get; set; }

    public string? Straatnaam { get; set; }

    public int? Huisnummer { get; set; }

    public string? Huisletter { get; set; }

    public string? HuisnummerToevoeging { get; set; }

    public string? AanduidingBijHuisnummer { get; set; }

    public string? Postcode { get; set; }

    public int? Postbusnummer { get; set; }

    public string? Plaats { get; set; }

    public string? StraatHuisnummer { get; set; }

    public string? PostcodeWoonplaats { get; set; }

    public string? Regio { get; set; }

    public string? Land { get; set; }
}
