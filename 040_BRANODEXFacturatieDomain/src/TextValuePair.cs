/*
 * Pairs a display Text with a Value of any type. ToString returns Text, so lists that render items
 * through ToString show it.
 */
using System;


namespace BRANODEX.Facturatie.Domain {
	public class TextValuePair {
		public string Text { get; set; }
		public Object Value { get; set; }

		public TextValuePair(string text, object value) {
			this.Text = text;
			this.Value = value;
		}

		public override string ToString() {
			return Text;
		}
	}
}
