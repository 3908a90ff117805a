/*
 * Maps file extensions and icon enum values to icon names and image URIs for the menus.
 * GetImageByType turns an extension into an icon name, and GetImageSource turns an enum value into
 * the same kind of name. GetImageFile turns an enum value into a URI by indexing a static array
 * that lines up with the enum by position.
 */
using System;

namespace BRANODEX
{
	//Class containing all the Images for Right and Left Menu
	public static class TreeViewImages
	{
		//enum for images
		public enum TreeViewIcons
		{
			adobe,
			aoic_a,
			aoic_o,
			aoic_i,
			aoic_c,
			email,
			mailbox,
			mails,
			envelop,
			document,
			file,
			disk,
			desktop,
			report,
			folder,
			right,
			left,
			popup,
			icon,
			excel,
			word,
			text,
			html,
			Unknown = 999999
		}

		/// <summary>
		/// Returns the enum member's own name, e.g. adobe gives "adobe", not a path; GetImageFile
		/// is the one that yields the URI.
		/// </summary>
		public static string GetImageSource(TreeViewIcons icon)
		{
			return icon.ToString();
		}

		//private array with all the URLs for the images
		private static string[] TreeViewIcon = {
					"pack://application:,,,/PM.Images;component/Dark/Pdf16.png",
					"/PM;component/Images/AOIC_A.gif",
					"/PM;component/Images/AOIC_O.gif",
					"/PM;component/Images/AOIC_I.gif",
					"/PM;component/Images/AOIC_C.gif",
					"pack://application:,,,/PM.Images;component/Dark/Mail16.png",
					"pack://application:,,,/PM.Images;component/Dark/Inbox16.png",
					"pack://application:,,,/PM.Images;component/Dark/Folder16.png",
					"pack://application:,,,/PM.Images;component/Dark/Mail16.png",
					"pack://application:,,,/PM.Images;component/Dark/Document16.png",
					"pack://application:,,,/PM.Images;component/Dark/Document16.png",
					"pack://application:,,,/PM.Images;component/Dark/Disk16.png",
					"pack://application:,,,/PM.Images;component/Dark/Desktop16.png",
					"pack://application:,,,/PM.Images;component/Dark/ReportImage16.png",
					"pack://application:,,,/PM.Images;component/Dark/Folder16.png",
					"pack://application:,,,/PM.Images;component/Dark/ArrowRight16.png",
					"pack://application:,,,/PM.Images;component/Dark/ArrowLeft16.png",
					"pack://application:,,,/PM.Images;component/Logo/WelraLor200x45.png",
					"pack://application:,,,/PM.Images;component/Logo/WelraLor200x45.png",
					"pack://application:,,,/PM.Images;component/Dark/Excel16.png",
					"pack://application:,,,/PM.Images;component/Dark/Word16.png",
					"pack://application:,,,/PM.Images;component/Dark/TextFile16.png",
                    "pack://application:,,,/PM.Images;component/Dark/Browser16.png"
					};

		//it is based on the passed image string
		public static string GetImageByType(string extension)
		{
			// Trim strips dots from both ends, so ".docx" becomes "docx" and maps to word;
			// matching is case-sensitive, so "PDF" falls through to the default.
			switch (extension.Trim(new char[] { '.' }))
			{
				case "pdf":
					return TreeViewIcons.adobe.ToString();

				case "txt":
					return TreeViewIcons.text.ToString();

				case "xls":
				case "xlt":
				case "csv":
				case "ods":
				case "xlsx":
				case "xlsm":
				case "xltx":
				case "xltm":
					return TreeViewIcons.excel.ToString();


				case "odt":
				case "doc":
				case "dot":
				case "rtf":
				case "docx":
				case "docm":
				case "dotx":
				case "dotm":
					return TreeViewIcons.word.ToString();


				case "xml":
                case "htm":
                case "html":
					return TreeViewIcons.html.ToString();

				case "msg":
				case "eml":
					return TreeViewIcons.envelop.ToString();

				// Any extension not listed above, including an empty string, gets the generic file
				// icon name.
				default:
					return TreeViewIcons.file.ToString();
			}

		}

		//it returns the URL from the array
		public static string GetImageFile(TreeViewIcons icon)
		{
			// The enum's numeric value is the array index, so entries must stay in the enum's
			// declaration order; e.g. excel is value 19 and picks Excel16.png.
			return TreeViewIcon[(int)icon];
		}
	}
}
