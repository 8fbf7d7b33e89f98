// Stand-in for the Office host programs' own storage: where the Outlook, Excel and Word stand-ins find and keep their files.
using System;
using System.Configuration;
using System.IO;

namespace Microsoft.Office.Interop
{
    /// <summary>Settings come from the environment, else from appSettings, under the same name.</summary>
    internal static class OfficeSettings
    {
        internal static string Get(string strKey)
        {
            string strValue = Environment.GetEnvironmentVariable(strKey);
            return string.IsNullOrEmpty(strValue) ? ConfigurationManager.AppSettings[strKey] : strValue;
        }

        /// <summary>OBBEREN_OUTLOOK_OUTBOX, default ~/.config/Obberen/Outbox; made when missing.</summary>
        internal static string Outbox()
        {
            string strFolder = Get("OBBEREN_OUTLOOK_OUTBOX");
            if (string.IsNullOrEmpty(strFolder))
                strFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", "Outbox");
            Directory.CreateDirectory(strFolder);
            return strFolder;
        }
    }

    /// <summary>
    /// A workbook or document opened by path. Save writes it back and keeps its password in a sidecar
    /// file "&lt;file&gt;.password" (removed when the password is blank), since the file itself is the
    /// report's plain listing, not an Office file that could hold one.
    /// </summary>
    public abstract class OfficeFile
    {
        private readonly byte[] bytContent;
        public string FullName { get; }

        protected OfficeFile(string strPath)
        {
            FullName = Path.GetFullPath(strPath);
            bytContent = File.ReadAllBytes(FullName);
        }

        /// <summary>The password asked to open the file.</summary>
        public string Password { get; set; }

        public void Save()
        {
            File.WriteAllBytes(FullName, bytContent);
            string strSidecar = FullName + ".password";
            if (string.IsNullOrEmpty(Password)) File.Delete(strSidecar);
            else File.WriteAllText(strSidecar, "Password: " + Password + Environment.NewLine);
        }
    }
}
