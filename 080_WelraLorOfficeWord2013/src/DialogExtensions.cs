using System;
using System.Reflection;

namespace WelraLor.Office.Word2013
{
	/// <summary>
	/// The extension methods for the <see cref="Microsoft.Office.Interop.Word.Dialog"/> type.
	/// </summary>
	public static class DialogExtensions
	{
		/// <summary>
		/// Sets the specified property.
		/// </summary>
		/// <typeparam name="T">The value type of the property to set.</typeparam>
		/// <param name="dialog">The dialog to set a property for.</param>
		/// <param name="propertyName">The name of the property to set the value for.</param>
		/// <param name="value">The value to set to the property.</param>
		public static void SetProperty<T>(this Microsoft.Office.Interop.Word.Dialog dialog, string propertyName, T value)
		{
			if (dialog == null)
			{
				throw new ArgumentNullException("dialog");
			}

			// An empty name is rejected with ArgumentNullException as well, matching the null
			// case.
			if (string.IsNullOrEmpty(propertyName))
			{
				throw new ArgumentNullException("propertyName");
			}

			// Dialog members differ per dialog type and are reached only late bound, so the setter
			// is looked up by name at run time; an unknown name or wrong value type fails inside
			// InvokeMember.
			dialog.GetType().InvokeMember(propertyName, BindingFlags.Instance | BindingFlags.Public | BindingFlags.SetProperty, null, dialog, new object[] { value });
		}
	}
}
