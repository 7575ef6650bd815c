using System;
using System.Collections;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Resources;

namespace Controls.Framework
{
    /// <summary>
    /// This class provides a couple methods which are useful when you want to
    /// load images and other data embedded as resources in an assembly, either
    /// inside compiled ".resources" files or as plain image files.
    /// </summary>
    public class ResourceLoader
    {
        // image cache (one dictionary of images per assembly)
        static IDictionary _cache = new Hashtable(StringComparer.InvariantCultureIgnoreCase);

        /// <summary>
        /// Load all images from all resource files or image files (including bmp, png, gif, jpg, jpeg, emf, wmf) from the entry assembly
        /// and add them to a dictionary for further loading the image by name.
        /// </summary>
        /// <returns>
        /// The IDictionary instance which holds the images found in the resource files or image files.
        /// </returns>
        public static IDictionary GetImages()
        {
            // Delegates to the entry assembly; GetImages returns null when there is none, so the
            // caller gets null rather than an exception.
            return GetImages(Assembly.GetEntryAssembly());
        }
        /// <summary>
        /// Load all images from all resource files or image files (including bmp, png, gif, jpg, jpeg, emf, wmf) from the specified assembly 
        /// and add them to a dictionary for further loading the image by name.
        /// </summary>
        /// <param name="a">
        /// The assembly which contains the resource files or image files.
        /// </param>
        /// <returns>
        /// The IDictionary instance which holds the images found in the resource files or image files, or null if no assembly is given.
        /// </returns>
        public static IDictionary GetImages(Assembly a)
        {
            if (a == null)
                return null;

            string name = a.FullName;
            // Images are cached per assembly full name, so the manifest is scanned only on the
            // first call for an assembly and later calls return the same dictionary instance.
            IDictionary images = (IDictionary)_cache[name];

            if (images == null)
            {
                images = new Hashtable(StringComparer.InvariantCultureIgnoreCase);

                string[] resources = a.GetManifestResourceNames();
                foreach (string res in resources)
                {
                    // Names ending in "resources" are read as compiled resource files and only
                    // entries whose value is an Image are kept. Keys are the resource entry names,
                    // not the manifest name.
                    if (res.EndsWith("resources"))
                    {
                        // A resource file that cannot be read is skipped, so one bad file does not
                        // stop the rest of the scan.
                        try
                        {
                            ResourceReader reader = new ResourceReader(a.GetManifestResourceStream(res));
                            foreach (DictionaryEntry entry in reader)
                            {
                                if (entry.Value is Image)
                                    images[entry.Key] = entry.Value;
                            }
                        }
                        catch
                        {
                        }
                    }
                    else
                    {
                        // The extension check ignores case, but the key stored below is the
                        // manifest name as it stands, including its namespace prefix.
                        string lowerName = res.ToLower();
                        if (lowerName.EndsWith(".bmp") ||
                            lowerName.EndsWith(".png") ||
                            lowerName.EndsWith(".gif") ||
                            lowerName.EndsWith(".jpg") ||
                            lowerName.EndsWith(".jpeg") ||
                            lowerName.EndsWith(".emf") ||
                            lowerName.EndsWith(".wmf"))
                        {
                            images[res] = Image.FromStream(a.GetManifestResourceStream(res));
                        }

                    }
                }
                _cache[name] = images;
            }
            return images;
        }
        /// <summary>
        /// Returns a cached image given its resource name (does not have to include the namespace).
        /// </summary>
        /// <param name="name">The BareName of the resource.</param>
        public static Image GetImage(string name)
        {
            // The entry assembly is searched first, then this library's own assembly, so an
            // application image with the same name takes precedence.
            Image result = GetImage(Assembly.GetEntryAssembly(), name);
            if (result == null)
                result = GetImage(Assembly.GetExecutingAssembly(), name);
            return result;
        }
        /// <summary>
        /// Returns a cached image given its resource name (does not have to include the namespace).
        /// </summary>
        /// <param name="name">The BareName of the resource.</param>
        public static Image GetImage(Assembly a, string name)
        {
            IDictionary images = GetImages(a);

            // get image (by name, case-insensitive)
            if (images == null) return null;
            Image img = images[name] as Image;
            // If there is no exact key, the first key ending with the name is used, ignoring case.
            // For example, "open.png" finds "App.Images.open.png". When several keys share that
            // suffix, the pick follows Hashtable enumeration order, which is not defined.
            if (img == null)
            {
                name = name.ToLower();
                foreach (string key in images.Keys)
                {
                    if (key.ToLower().EndsWith(name))
                    {
                        img = images[key] as Image;
                        break;
                    }
                }
            }
            return img;
        }

        /// <summary>
        /// Returns the resource data.
        /// </summary>
        /// <param name="name">The name of the ressource.</param>
        public static Stream GetStream(string name)
        {
            // Same search order as GetImage: entry assembly first, then this assembly.
            Stream nullRes = GetStream(Assembly.GetEntryAssembly(), name);
            if (nullRes == null)
                nullRes = GetStream(Assembly.GetExecutingAssembly(), name);
            return nullRes;
        }

        /// <summary>
        /// Returns the resource data.
        /// </summary>
        /// <param name="a">The assembly the ressource is in.</param>
        /// <param name="name">The name of the ressource.</param>
        public static Stream GetStream(Assembly a, string name)
        {
            if (a != null)
            {
                // Matching is a case-insensitive suffix test on manifest names, and the first
                // match in manifest order wins.
                name = name.ToLower();
                string[] resources = a.GetManifestResourceNames();
                foreach (string res in resources)
                {
                    if (res.ToLower().EndsWith(name))
                        return a.GetManifestResourceStream(res);
                }
            }
            return null;
        }

        /// <summary>
        /// Decodes an image from a base64 string.
        /// </summary>
        /// <param name="data">A base64 string encoded encoded image.</param>
        public static Image DecodeImage(string data)
        {
            // Throws FormatException when data is not valid base64.
            byte[] bytes = Convert.FromBase64String(data);
            MemoryStream ms = new MemoryStream(bytes);
            return Image.FromStream(ms);
        }
    }
}
