using System;
using System.Runtime.InteropServices;

namespace WelraLor.Office.Word2013
{
	/// <summary>
	/// The extension methods for the <see cref="Microsoft.Office.Interop.Word.Application"/> type.
	/// </summary>
	public static class ApplicationExtensions
	{
		/// <summary>
		/// Determines whether the Word application has an active document.
		/// </summary>
		/// <param name="application">The Word application.</param>
		/// <returns><value>true</value> if the Word application has an active document; otherwise, <value>false</value>.</returns>
		public static bool HasActiveDocument(this Microsoft.Office.Interop.Word.Application application)
		{
			if (application == null)
			{
				throw new ArgumentNullException("application");
			}

			Microsoft.Office.Interop.Word.Documents documents = null;
			Microsoft.Office.Interop.Word.Document document = null;
			try
			{
				documents = application.Documents;
				// Reading ActiveDocument when no document is open raises a COM error, so the count
				// is checked first and the empty case returns false.
				if (documents.Count > 0)
				{
					document = application.ActiveDocument;
					return document != null;
				}

				return false;
			}
			finally
			{
				// Each COM wrapper taken here is released on every exit path, including
				// exceptions, so Word is not kept holding references.
				if (documents != null && Marshal.IsComObject(documents))
				{
					Marshal.ReleaseComObject(documents);
				}
				if (document != null && Marshal.IsComObject(document))
				{
					Marshal.ReleaseComObject(document);
				}
			}
		}

		/// <summary>
		/// Gets the active document of the Word application.
		/// </summary>
		/// <param name="application">The Word application.</param>
		/// <returns>The active document of the Word application; or <value>null</value> if the Word application doesn't have an active document.</returns>
		public static Microsoft.Office.Interop.Word.Document GetActiveDocument(this Microsoft.Office.Interop.Word.Application application)
		{
			if (application == null)
			{
				throw new ArgumentNullException("application");
			}

			Microsoft.Office.Interop.Word.Documents documents = null;
			try
			{
				documents = application.Documents;
				// Same count check as in HasActiveDocument, returning null on zero documents
				// instead of letting ActiveDocument throw.
				if (documents.Count > 0)
				{
					// The returned document is not released here; the caller owns it and must
					// release it.
					return application.ActiveDocument;
				}

				return null;
			}
			finally
			{
				if (documents != null && Marshal.IsComObject(documents))
				{
					Marshal.ReleaseComObject(documents);
				}
			}
		}
	}
}
