namespace BRANODEX.Kvk;

/// <summary>
/// One error reported by the register service, e.g. code "IPD0004" with its description.
/// </summary>
public class Error
{
    public Error(string code, string description)
    {
        Code = code;
        Description = description;
    }

    public string Code { get; }

    public string Description { get; }

    public override string ToString()
    {
        return $"{Code}: {Description}";
    }
}
