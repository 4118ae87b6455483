using System;
using System.Globalization;
using System.Linq;
using System.Xml;
using System.Drawing;

namespace jp.co.braravel.CyriVio
{
	public class Helpers
	{
		public static Font ResolveFont(XmlNode FontNode)
		{
			// Create a font from the passed font configuration node
			try
			{
				string strFamily = FontNode.Attributes["family"] == null ? "Arial" : FontNode.Attributes["family"].Value;
				float fltSize = FontNode.Attributes["size"] == null ? 10 : Convert.ToSingle(FontNode.Attributes["size"].Value);
				string strStyle = FontNode.Attributes["style"] == null ? "Regular" : FontNode.Attributes["style"].Value;

				// Case-sensitive match; any other style value gets Regular.
				switch (strStyle)
				{
					case "Bold, Italic": return new Font(strFamily, fltSize, FontStyle.Bold | FontStyle.Italic);
					case "Bold":  return new Font(strFamily, fltSize, FontStyle.Bold);
					case "Italic":  return new Font(strFamily, fltSize, FontStyle.Italic);
				}
				
				return new Font(strFamily, fltSize, FontStyle.Regular);
			}
			catch (Exception)
			{
				// Any failure, such as a null node or a non-numeric size, gives Arial 8 rather
				// than the per-attribute defaults.
				return new Font("Arial", 8.0f);
			}
		}

		/// <summary>
		/// Colours are saved by Color.Name: a known name, or the ARGB in hex for a custom colour.
		/// </summary>
		public static Color ResolveColor(string Name)
		{
			int argb;
			Color color = Color.FromName(Name);
			if (!color.IsKnownColor && int.TryParse(Name, NumberStyles.HexNumber, CultureInfo.InvariantCulture, out argb))
				color = Color.FromArgb(argb);
			return color;
		}

		/// <summary>
		/// Ampersands are replaced first so the &amp; in entities added afterwards is not escaped
		/// again; "&lt;" becomes "&amp;lt;", not "&amp;amp;lt;".
		/// </summary>
		public static string TextSafeForXML(string Text)
		{
			// Escape invalid characters for XML
			Text = Text.Replace("&", "&amp;");
			Text = Text.Replace("'", "&apos;");
			Text = Text.Replace("\"", "&quot;");
			Text = Text.Replace("<", "&lt;");
			Text = Text.Replace(">", "&gt;");
			return Text;
		}
	}
}
