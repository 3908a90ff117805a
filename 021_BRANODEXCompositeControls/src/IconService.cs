/*
 * Looks up icons by case-insensitive name from a list that is built on first use with fixed
 * pack-URI images, all but one having only a normal image. GetIconByFileExtension first tries that
 * list. On a miss it asks the shell for the icon associated with the extension, converts it to a
 * WPF image and adds it to the list. Later requests for the same extension are then answered from
 * the cache.
 */
using BRANODEX.Windows.Interop;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Media;
using System.Windows.Media.Imaging;

namespace BRANODEX.CompositeControls
{
    public class IconService : IIconService
    {
        private List<IIcon> _icons;

        public IconService()
        {
        }

        /// <summary>
        /// SingleOrDefault returns null when no name matches, and it throws if two cached icons
        /// share a name that differs only in case.
        /// </summary>
        public IIcon GetIcon(string name)
        {
            return GetIcons()
                .Where(icon => icon.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
                .SingleOrDefault();
        }

        protected virtual List<IIcon> GetIcons()
        {
            // The list is built on the first call only, so the bitmaps are not created until an
            // icon is first requested.
            if (_icons == null)
            {
                _icons = new List<IIcon>
                {
                    new Icon("dossier", new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Disk16.png"))),
                    new Icon("folder", new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Folder16.png")), new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Open16.png"))),
                    new Icon("document", new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Document16.png"))),
                    new Icon("excel", new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Excel16.png"))),
                    new Icon("word", new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Word16.png"))),
                    new Icon("outlook", new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Mail16.png"))),
                    new Icon("pdf", new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Pdf16.png"))),
                };
            }
            return _icons;
        }

        public IIcon GetIconByFileExtension(string extension)
        {
            var icon = GetIcon(extension);
            if (icon != null)
            {
                return icon;
            }

            // Reached only when no cached icon matches, for example "txt", which is not in the
            // fixed list.
            var image = GetAssociatedIconByFileExtension(extension);
            if (image != null)
            {
                icon = new Icon(extension, image);
                // Caching under the extension string means a second call for "TXT" or "txt" is
                // found by GetIcon and skips the shell call.
                _icons.Add(icon);
            }

            return icon;
        }

        private ImageSource GetAssociatedIconByFileExtension(string extension)
        {
            // The shell icon is turned into a GDI bitmap handle, which WPF can read but does not
            // own.
            var hBitmap = Shell32.GetFileIcon(extension).ToBitmap().GetHbitmap();

            var bitmapSource = System.Windows.Interop.Imaging.CreateBitmapSourceFromHBitmap(hBitmap, IntPtr.Zero, Int32Rect.Empty, BitmapSizeOptions.FromEmptyOptions());

            // The HBITMAP from GetHbitmap must be freed with DeleteObject, or each uncached
            // extension leaves a GDI handle behind.
            Gdi32.DeleteObject(hBitmap);

            return bitmapSource;
        }
    }
}
