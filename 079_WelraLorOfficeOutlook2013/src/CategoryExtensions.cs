/*
 * Adds and tests Outlook categories in two places: the store-wide Categories collection, and the
 * Categories text of a single mail item. Fixed name and colour shortcuts cover one registration
 * category. For the collection, the Category object returned by Add or the indexer is released in
 * a finally block. For a mail item, the category text is split into trimmed names, changed and
 * joined again. Splitting and joining use the user's Windows list separator from the registry, or
 * ";" if none is found.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

using Microsoft.Office.Interop.Outlook;
using Microsoft.Win32;

using Categories = Microsoft.Office.Interop.Outlook.Categories;

namespace WelraLor.Office.Outlook2013
{
	public static class CategoryExtensions
	{
		/// <summary>
		/// Category name shared by the DocumentRegistered shortcuts, both on the collection and on
		/// mail items.
		/// </summary>
		private static readonly string documentRegisteredCategoryName = "PM-Geregistreerd";
		/// <summary>
		/// Colour used only when the category is created in the collection; mail items store the
		/// name alone.
		/// </summary>
		private static readonly OlCategoryColor DocumentRegisteredCategoryColor = OlCategoryColor.olCategoryColorDarkOrange;

		public static void AddCategory(this Categories categories, string categoryName, OlCategoryColor categoryColor)
		{
			if (categories == null) { throw new ArgumentNullException(nameof(categories)); }
			if (string.IsNullOrEmpty(categoryName)) { throw new ArgumentNullException(nameof(categoryName)); }

			Category category = null;
			try
			{
				// Add method has following arguments:
				// 1. Name of new category
				// 2. Color to which category must match (see OlCategoryColor enumeration)
				// 3. Shortcut key (left out)
				category = categories.Add(categoryName, categoryColor, Type.Missing);
			}
			finally
			{
				// The returned Category is never used, but it is still released here. The
				// IsComObject check avoids the ArgumentException that ReleaseComObject throws for
				// non-COM objects.
				if (category != null && Marshal.IsComObject(category))
				{
					Marshal.ReleaseComObject(category);
				}
			}
		}

		public static void AddDocumentRegisteredCategory(this Categories categories)
		{
			if (categories == null) { throw new ArgumentNullException(nameof(categories)); }

			categories.AddCategory(documentRegisteredCategoryName, DocumentRegisteredCategoryColor);
		}

		public static bool HasCategory(this Categories categories, string categoryName)
		{
			if (categories == null) { throw new ArgumentNullException(nameof(categories)); }
			if (string.IsNullOrEmpty(categoryName)) { throw new ArgumentNullException(nameof(categoryName)); }

			Category category = null;
			try
			{
				// The result is true only when the indexer returns an object; any exception from
				// the lookup reaches the caller after the finally block has run.
				category = categories[categoryName];

				return category != null;
			}
			finally
			{
				if (category != null && Marshal.IsComObject(category))
				{
					Marshal.ReleaseComObject(category);
				}
			}
		}

		public static bool HasDocumentRegisteredCategory(this Categories categories)
		{
			if (categories == null) { throw new ArgumentNullException(nameof(categories)); }

			return categories.HasCategory(documentRegisteredCategoryName);
		}

		public static void AddCategory(this MailItem mailItem, string categoryName)
		{
			if (mailItem == null) { throw new ArgumentNullException(nameof(mailItem)); }
			if (string.IsNullOrEmpty(categoryName)) { throw new ArgumentNullException(nameof(categoryName)); }

			// With separator ";" and Categories "Red; Blue", adding "Green" yields
			// "Red;Blue;Green", because trimming drops the spaces. No check for an existing entry
			// is made here.
			mailItem.Categories = 
				mailItem.Categories.ToCategoryList()
					.Concat(new[] { categoryName })
					.ToCategoryString();
		}

		public static void AddDocumentRegisteredCategory(this MailItem mailItem)
		{
			if (mailItem == null) { throw new ArgumentNullException(nameof(mailItem)); }

			mailItem.AddCategory(documentRegisteredCategoryName);
		}

		public static bool HasCategory(this MailItem mailItem, string categoryName)
		{
			if (mailItem == null) { throw new ArgumentNullException(nameof(mailItem)); }
			if (string.IsNullOrEmpty(categoryName)) { throw new ArgumentNullException(nameof(categoryName)); }

			// The comparison ignores case, so "pm-geregistreerd" matches the stored name.
			return mailItem.Categories
				.ToCategoryList()
				.Contains(categoryName, StringComparer.OrdinalIgnoreCase);
		}

		public static bool HasDocumentRegisteredCategory(this MailItem mailItem)
		{
			if (mailItem == null) { throw new ArgumentNullException(nameof(mailItem)); }

			return mailItem.HasCategory(documentRegisteredCategoryName);
		}

		private static IEnumerable<string> ToCategoryList(this string categoryString)
		{
			// An uncategorised item yields an empty sequence, so AddCategory then writes just the
			// new name.
			if (string.IsNullOrEmpty(categoryString)) { return Enumerable.Empty<string>(); }

			// RemoveEmptyEntries drops gaps such as doubled separators. Trimming happens after the
			// split, so a whitespace-only entry becomes an empty string that is kept.
			return categoryString.Split(
					new[] { GetListSeparator() },
					StringSplitOptions.RemoveEmptyEntries)
				.Select(categoryName => categoryName.Trim());
		}

		private static string ToCategoryString(this IEnumerable<string> categories)
		{
			// An empty sequence gives null, which is what AddCategory assigns to Categories.
			// Count() enumerates the sequence once here, and Join enumerates it again.
			if (categories == null || categories.Count() == 0) { return null; }

			return string.Join(GetListSeparator(), categories);
		}

		/// <summary>
		/// Reads the registry on every call, so a changed regional setting is picked up at once.
		/// </summary>
		private static string GetListSeparator()
		{
			RegistryKey registryKey = null;
			string listSeparator = null;

			try
			{
				registryKey = Registry.CurrentUser.OpenSubKey(@"Control Panel\International");

				if (registryKey != null)
				{
					listSeparator = registryKey.GetValue("sList", null) as string;
				}
			}
			finally
			{
				if (registryKey != null)
				{
					registryKey.Close();
					registryKey.Dispose();
				}
			}

			// Falls back to ";" when the key is missing or sList is absent or not a string.
			return listSeparator ?? ";";
		}
	}
}
