/*
 * Holds a name with a normal image and an optional open-state image. Both constructors reject null
 * arguments, and when no open image is given, OpenImageSource falls back to ImageSource.
 */
using System;
using System.Windows.Media;

namespace BRANODEX.CompositeControls
{
    public class Icon : IIcon
    {
        private ImageSource _openImageSource;

        public Icon(string name, ImageSource imageSource)
        {
            Name = name ?? throw new ArgumentNullException("name");
            ImageSource = imageSource ?? throw new ArgumentNullException("imageSource");
        }

        public Icon(string name, ImageSource imageSource, ImageSource openImageSource) : this(name, imageSource)
        {
            OpenImageSource = openImageSource ?? throw new ArgumentNullException("openImageSource");
        }

        public virtual string Name { get; protected set; }

        public ImageSource ImageSource { get; protected set; }
        public virtual ImageSource OpenImageSource
        {
            // With the two-argument constructor _openImageSource stays null, so the "dossier"
            // icon, for example, returns the same image whether open or closed.
            get => _openImageSource ?? ImageSource;
            protected set => _openImageSource = value;
        }
    }
}
