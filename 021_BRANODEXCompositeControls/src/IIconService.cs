/*
 * Service contract that looks up an IIcon either by name or by file extension.
 */
namespace BRANODEX.CompositeControls
{
    public interface IIconService
    {
        IIcon GetIcon(string name);
        IIcon GetIconByFileExtension(string extension);
    }
}
