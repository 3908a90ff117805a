/*
 * A WPF custom control that shows a dialog header through four dependency properties: three
 * strings and one free content value. Its look comes from a default style found by its own type,
 * and the CLR properties only wrap GetValue and SetValue.
 */
using System.Windows;
using System.Windows.Controls;

namespace BRANODEX;

public class DialogHeader : Control
  {
	public string Text
	{
		get { return (string)GetValue(TextProperty); }
		set { SetValue(TextProperty, value); }
	}

	public string Title
	{
		get { return (string)GetValue(TitleProperty); }
		set { SetValue(TitleProperty, value); }
	}

	public string SubTitle
	{
		get { return (string)GetValue(SubTitleProperty); }
		set { SetValue(SubTitleProperty, value); }
	}

	public object HeaderContent
	{
		get { return GetValue(HeaderContentProperty); }
		set { SetValue(HeaderContentProperty, value); }
	}

	public DialogHeader()
	{
	}

	static DialogHeader()
	{
		// Makes WPF look up a theme style keyed to DialogHeader instead of the key inherited from
		// Control.
		FrameworkElement.DefaultStyleKeyProperty.OverrideMetadata(typeof(DialogHeader), new FrameworkPropertyMetadata(typeof(DialogHeader)));
	}

	/// <summary>
	/// The string properties default to an empty string, not null.
	/// </summary>
	public static readonly DependencyProperty TextProperty = DependencyProperty.Register("Text", typeof(string), typeof(DialogHeader), new UIPropertyMetadata(""));
	public static readonly DependencyProperty TitleProperty = DependencyProperty.Register("Title", typeof(string), typeof(DialogHeader), new UIPropertyMetadata(""));
	public static readonly DependencyProperty SubTitleProperty = DependencyProperty.Register("SubTitle", typeof(string), typeof(DialogHeader), new UIPropertyMetadata(""));
	/// <summary>
	/// Typed as object, so it takes any element or data object, and it defaults to null.
	/// </summary>
	public static readonly DependencyProperty HeaderContentProperty = DependencyProperty.Register("HeaderContent", typeof(object), typeof(DialogHeader), new UIPropertyMetadata(null));
}
