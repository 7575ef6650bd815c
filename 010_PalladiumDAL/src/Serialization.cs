/*
 * Converts objects to and from XML with XmlSerializer. Save(T) returns the XML as a string,
 * Save<TModel> writes it to a file, Load reads it from a file and LoadFromString parses it from a
 * string. Each call builds its own serializer and streams, so the methods share no state and can
 * be called in any order. Both load paths read through an XmlReader that prohibits DTDs and has no
 * resolver, so input that contains a DOCTYPE fails instead of being processed.
 */
using System;
using System.IO;
using System.Xml;
using System.Xml.Serialization;
using System.Runtime.Serialization.Json;


namespace Palladium.DAL
{
    public class Serialization<T>
    {
        #region Methods

        public static string Save(T Model)
        {
            try
            {
                XmlSerializer xmlSerializer = new XmlSerializer(typeof(T));
                using (MemoryStream memoryStream = new MemoryStream())
                {
                    xmlSerializer.Serialize(memoryStream, Model);
                    // Serialize leaves the stream position at the end, so without rewinding to 0
                    // ReadToEnd would return an empty string.
                    memoryStream.Position = 0;
                    return new StreamReader(memoryStream).ReadToEnd();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Serializes by TModel rather than the class's T. File.Create truncates any existing file
        /// before serialization runs, so an exception from Serialize leaves the file empty.
        /// </summary>
        public static void Save<TModel>(string FileName, TModel Model)
        {
            XmlSerializer xmlSerializer = new XmlSerializer(typeof(TModel));
            using (FileStream fs = File.Create(FileName))
            {
                using (MemoryStream xmlStream = new MemoryStream())
                {
                    xmlSerializer.Serialize(xmlStream, Model);
                    xmlStream.WriteTo(fs);
                    fs.Flush();
                    fs.Close();
                    xmlStream.Close();
                }
            }

        }

        public static T Load(string FileName)
        {
            try
            {
                // A missing path raises a plain Exception with the file name appended, not a
                // FileNotFoundException.
                if (File.Exists(FileName))
                {
                    XmlSerializer xs = new XmlSerializer(typeof(T));

                    using (FileStream fs = File.Open(FileName, FileMode.Open))
                    {
                        XmlReaderSettings settings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null };
                        T model;
                        using (XmlReader xmlReader = XmlReader.Create(fs, settings))
                        {
                            model = (T)xs.Deserialize(xmlReader);
                        }
                        fs.Flush();
                        fs.Close();
                        return model;
                    }
                }
                else throw new Exception("File not found: " + FileName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static T LoadFromString(string Model)
        {
            try
            {
                XmlSerializer xs = new XmlSerializer(typeof(T));
                StringReader reader = new StringReader(Model);
                XmlReaderSettings settings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null };
                // A null Model makes the StringReader constructor throw ArgumentNullException,
                // which the catch passes on.
                return (T)xs.Deserialize(XmlReader.Create(reader, settings));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
