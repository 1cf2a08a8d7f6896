// Stand-in for the MainplsDll.PlanyS COM converter of old GosInsp plan files (.plm/.pli/.plz): hands back a file that is already XML, refuses the binary formats.
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Xml;

namespace MainplsDll
{
    [ComVisible(true), ProgId("MainplsDll.PlanyS")]
    public class PlanyS
    {
        public string GetXMLFromFile(string fileName)
        {
            string text = File.ReadAllText(fileName);
            try { new XmlDocument { XmlResolver = null }.LoadXml(text); }
            catch (XmlException) { throw new NotSupportedException("The binary GosInsp plan format cannot be read here: " + fileName); }
            return text;
        }
    }
}
