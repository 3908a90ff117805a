namespace BRANODEX.Controls;

/// <summary>
/// The standard window buttons an IconButton can be: each shows its own icon.
/// </summary>
public enum ButtonKind
{
    None,
    Close,
    Help,
}
