using System;
using System.Text;
using System.IO;
using System.Security.Cryptography.X509Certificates;
using System.Xml;

namespace BRANODEX.Webservice.Base
{
  public static class StringExtensions
  {
    public static string XmlPrettyPrint(this String value)
    {
      string result = "";
      MemoryStream mStream = new MemoryStream();
      XmlTextWriter writer = new XmlTextWriter(mStream, Encoding.Unicode);
      XmlDocument document = new XmlDocument();

      try
      {
        // Load the XmlDocument with the XML.
        document.LoadXml(value);

        writer.Formatting = Formatting.Indented;

        // Write the XML into a formatting XmlTextWriter
        document.WriteContentTo(writer);
        writer.Flush();
        mStream.Flush();

        // Have to rewind the MemoryStream in order to read
        // its contents.
        mStream.Position = 0;

        // Read MemoryStream contents into a StreamReader.
        StreamReader sReader = new StreamReader(mStream);
        result = sReader.ReadToEnd();
      }
      catch (XmlException)
      {
        result = value; //Failed to format, just output the original.
      }

      // clean up
      mStream.Close();
      try { writer.Close(); } catch { }
      return result;
    }
  }
}
