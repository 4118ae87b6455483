/*
 * Builds a System.Drawing font from an XML element's family, size and style attributes, and
 * escapes the five XML special characters in text bound for markup.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.Xml;

namespace jp.co.braravel.WeltaVio
{
  public class Helpers
  {
    public static Font ResolveFont(XmlNode FontNode)
    {
      try
      {
        string f = FontNode.Attributes["family"] == null ? "Arial" : FontNode.Attributes["family"].Value;
        // Size must be a whole number; "10.5" throws and lands in the catch below.
        int s = FontNode.Attributes["size"] == null ? 10 : Convert.ToInt32(FontNode.Attributes["size"].Value);
        string styl = FontNode.Attributes["style"] == null ? "Regular" : FontNode.Attributes["style"].Value;
        // Matching is exact and case-sensitive, so "bold" or "Italic Bold" become Regular.
        switch (styl)
        {
          case "Bold Italic": return new Font(f,s,FontStyle.Bold | FontStyle.Italic);
          case "Bold": return new Font(f, s, FontStyle.Bold);
          case "Italic": return new Font(f, s, FontStyle.Italic);
          default: return new Font(f, s);
        }
      }
      catch (Exception)
      {
        // Any failure, including a null FontNode, gives Arial 8, not the Arial 10 used when
        // attributes are absent.
        return new Font("Arial", 8);
      }
    }
    public static string TextSafeForXML(string Text)
    {
      // Ampersands go first; done later, they would re-escape the entities added below, turning
      // "<" into "&amp;lt;".
      Text = Text.Replace("&", "&amp;");
      Text = Text.Replace("'", "&apos;");
      Text = Text.Replace("\"", "&quot;");
      Text = Text.Replace("<", "&lt;");
      Text = Text.Replace(">", "&gt;");
      return Text;
    }
  }
}
