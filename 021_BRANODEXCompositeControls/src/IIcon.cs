/*
 * Describes an icon by its Name, with a normal ImageSource and a separate OpenImageSource from WPF
 * media.
 */
using System.Windows.Media;

namespace BRANODEX.CompositeControls
{
    public interface IIcon
    {
        string Name { get; }
        ImageSource ImageSource { get; }
        ImageSource OpenImageSource { get; }
    }
}
