/*
 * Reads provider settings (an assembly, a class and a connection string) from an XML file named
 * providersettings.dat, looking first in the current working directory and then in the
 * per-application folder under common application data. GetProviderSettings is the usual entry
 * point: it calls Load for the app name "SolveZo", passes the stored connection string through
 * Crpthlp.unpack, and returns null on any failure.
 */
using System;
using System.IO;
using System.Xml.Serialization;

namespace QueryExPlus
{
    public class ProviderInfo
    {
        public static ProviderInfo Load(string appShortName)
        {
            string fileName = Path.Combine(Environment.CurrentDirectory, "providersettings.dat");
            if (!File.Exists(fileName))
            {
                fileName = GetCommonProviderInfoFilePath(appShortName);
            }
            if (!File.Exists(fileName))
            {
                throw new NoProviderSettingsAvailableException();
            }
            using (FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read)) 
            {
                XmlSerializer serializer = new XmlSerializer(typeof(ProviderInfo));
                // The as cast turns a deserialized object that is not a ProviderInfo into null
                // rather than an exception.
                return serializer.Deserialize(fs) as ProviderInfo;
            }
        }

        public static string GetCommonProviderInfoFilePath(string appShortName)
        {
            return Path.Combine(GetCommonDataSettingsFolder(appShortName), "providersettings.dat");
        }

        public static string GetProviderInfoFilePath(string appShortName)
        {
            return Path.Combine(GetLocalAppSettingsFolder(appShortName), "providersettings.dat");
        }

        public class NoProviderSettingsAvailableException : Exception
        {}

        private static string GetLocalAppSettingsFolder(string appShortName)
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), appShortName); 
        }

        public static string GetCommonDataSettingsFolder(string appShortName)
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), appShortName);
        }


        public static ProviderInfo GetProviderSettings()
        {
            try
            {
                // Any exception, including NoProviderSettingsAvailableException when neither file
                // exists, is caught below and turned into a null result.
                ProviderInfo pi = Load("SolveZo");
                if (pi != null)
                {
                    Crpthlp cr = new Crpthlp();
                    // The connection string field is overwritten in place with the unpacked value
                    // before the object is returned.
                    pi.ProviderConnectionString = cr.unpack(pi.ProviderConnectionString, "<connection-string-key>");
                    return pi;
                }
                return null;
            }
            catch (Exception) { return null; }
        }

        /// <summary>
        /// XmlSerializer fills these public fields, and any element absent from the file leaves its
        /// field as an empty string.
        /// </summary>
        public string ProviderAssembly = string.Empty;
        public string ProviderClass = string.Empty;
        public string ProviderConnectionString = string.Empty;
    }
}
