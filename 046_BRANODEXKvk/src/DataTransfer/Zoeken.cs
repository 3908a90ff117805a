using System.Collections.Generic;

namespace BRANODEX.Kvk.DataTransfer.Zoeken;

// Answer of the register's search service (zoeken), read with camel-case property names.

public class Resultaat
{
    public int Pagina { get; set; }

    public int ResultatenPerPagina { get; set; }

    public int Totaal { get; set; }

    public List<ResultaatItem> Resultaten { get; set; } = new List<ResultaatItem>();
}

public class ResultaatItem
{
    public string KvkNummer { get; set; } = null!;

    public string? Rsin { get; set; }

    public string? Vestigingsnummer { get; set; }

    public string? Naam { get; set; }

    public Adres? Adres { get; set; }

    public string Type { get; set; } = null!;

    public string? VervallenNaam { get; set; }
}

public class Adres
{
    public BinnenlandsAdres? BinnenlandsAdres { get; set; }

    public BuitenlandsAdres? BuitenlandsAdres { get; set; }
}

public class BinnenlandsAdres
{
    public string? Type { get; set; }

    public string? Straatnaam { get; set; }

    public int? Huisnummer { get; set; }

    public string? Huisletter { get; set; }

    public int? Postbusnummer { get; set; }

    public string? Postcode { get; set; }

    public string? Plaats { get; set; }
}

public class BuitenlandsAdres
{
    public string? Type { get; set; }

    public string? StraatHuisnummer { get; set; }

    public string? PostcodeWoonplaats { get; set; }

    public string? Land { get; set; }
}
