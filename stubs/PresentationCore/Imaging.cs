// Stand-in for WPF's PresentationCore under Mono, which has no WPF: the image type that view models keep in a field
// (021's DialogHeaderViewModel, which 043's registration settings hold; 079's add-in reads those settings). Mono
// needs the type to load those classes; nothing is decoded or drawn.
namespace System.Windows.Media
{
    /// <summary>What an image shows; nothing is decoded.</summary>
    public abstract class ImageSource { }
}

namespace System.Windows.Media.Imaging
{
    public class BitmapImage : ImageSource
    {
        public BitmapImage(Uri uriSource)
        {
        }

        public void Freeze()
        {
        }
    }
}
