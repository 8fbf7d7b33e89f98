// Stand-in for Outlook automation (Microsoft.Office.Interop.Outlook): contacts from a CSV file, mail items written to an outbox folder.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic.FileIO;

namespace Microsoft.Office.Interop.Outlook
{
    #region Enums
    public enum OlItemType { olMailItem }
    public enum OlImportance { olImportanceNormal, olImportanceHigh }
    public enum OlDefaultFolders { olFolderContacts }
    #endregion

    /// <summary>The Outlook host; CreateObject/GetObject("Outlook.Application") finds it by its ProgId.</summary>
    [ProgId("Outlook.Application")]
    public class Application
    {
        /// <summary>Only the MAPI namespace exists, whatever name is asked for.</summary>
        public NameSpace GetNamespace(string Type) { return new NameSpace(); }

        /// <summary>Returns Object as Outlook does; mail items are the only kind the code creates.</summary>
        public object CreateItem(OlItemType ItemType) { return new MailItem(); }
    }

    #region Namespace and folders
    public class _NameSpace
    {
        /// <summary>There is one profile and no sign-in: logging on always succeeds.</summary>
        public void Logon(object Profile = null, object Password = null, object ShowDialog = null, object NewSession = null) { }

        public MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType) { return new MAPIFolder(); }
    }

    public class NameSpace : _NameSpace { }

    /// <summary>The contacts folder.</summary>
    public class MAPIFolder
    {
        /// <summary>
        /// Read from the CSV file named by OBBEREN_OUTLOOK_CONTACTS: a header row naming FullName,
        /// CompanyName and MobileTelephoneNumber (any order, other columns ignored), then one contact a
        /// row. No setting or no file gives an empty folder.
        /// </summary>
        public Items Items
        {
            get
            {
                var lstContacts = new List<object>();
                string strFile = OfficeSettings.Get("OBBEREN_OUTLOOK_CONTACTS");
                if (string.IsNullOrEmpty(strFile) || !File.Exists(strFile)) return new Items(lstContacts);
                using (var tfpCsv = new TextFieldParser(strFile) { TextFieldType = FieldType.Delimited, HasFieldsEnclosedInQuotes = true })
                {
                    tfpCsv.SetDelimiters(",");
                    string[] strHeader = tfpCsv.EndOfData ? new string[0] : tfpCsv.ReadFields();
                    Func<string[], string, string> fnField = (strRow, strName) =>
                    {
                        int i = Array.FindIndex(strHeader, h => string.Equals(h.Trim(), strName, StringComparison.OrdinalIgnoreCase));
                        return i >= 0 && i < strRow.Length ? strRow[i] : "";
                    };
                    while (!tfpCsv.EndOfData)
                    {
                        string[] strRow = tfpCsv.ReadFields();
                        lstContacts.Add(new ContactItem
                        {
                            FullName = fnField(strRow, "FullName"),
                            CompanyName = fnField(strRow, "CompanyName"),
                            MobileTelephoneNumber = fnField(strRow, "MobileTelephoneNumber")
                        });
                    }
                }
                return new Items(lstContacts);
            }
        }
    }

    /// <summary>Walked with GetFirst/GetNext, which give Nothing past the last item.</summary>
    public class Items
    {
        private readonly List<object> lstItems;
        private int nPos = -1;
        internal Items(List<object> lstAll) { lstItems = lstAll; }
        public object GetFirst() { nPos = 0; return Current(); }
        public object GetNext() { nPos++; return Current(); }
        private object Current() { return nPos >= 0 && nPos < lstItems.Count ? lstItems[nPos] : null; }
    }

    public class ContactItem
    {
        public string FullName { get; set; }
        public string CompanyName { get; set; }
        public string MobileTelephoneNumber { get; set; }
    }
    #endregion

    #region Mail
    /// <summary>
    /// A mail message. Display and Send both write it to the outbox folder (OBBEREN_OUTLOOK_OUTBOX,
    /// default ~/.config/Obberen/Outbox) as a text file, with a copy of each attachment beside it.
    /// </summary>
    public class MailItem
    {
        public string To { get; set; }
        public string Subject { get; set; }
        public string Body { get; set; }
        public OlImportance Importance { get; set; }
        public bool ReadReceiptRequested { get; set; }
        public Attachments Attachments { get; } = new Attachments();

        /// <summary>What the user would be shown to check and send.</summary>
        public void Display(object Modal = null) { Write("Displayed"); }

        public void Send() { Write("Sent"); }

        private void Write(string strState)
        {
            string strFolder = OfficeSettings.Outbox();
            string strStamp = DateTime.Now.ToString("yyyyMMddHHmmssfff");
            string strBase = Path.Combine(strFolder, "mail_" + strStamp);
            for (int i = 1; File.Exists(strBase + ".txt"); i++) strBase = Path.Combine(strFolder, "mail_" + strStamp + "_" + i);
            var lstLines = new List<string>
            {
                "State: " + strState, "To: " + To, "Subject: " + Subject, "Importance: " + Importance,
                "ReadReceiptRequested: " + ReadReceiptRequested
            };
            foreach (string strSource in Attachments.lstFiles)
            {
                string strCopy = strBase + "_" + Path.GetFileName(strSource);
                File.Copy(strSource, strCopy, true);
                lstLines.Add("Attachment: " + strCopy);
            }
            lstLines.Add("");
            lstLines.Add(Body ?? "");
            File.WriteAllLines(strBase + ".txt", lstLines);
        }
    }

    /// <summary>Files attached by path; a missing file throws when added, as Outlook does.</summary>
    public class Attachments
    {
        internal readonly List<string> lstFiles = new List<string>();

        public void Add(object Source, object Type = null, object Position = null, object DisplayName = null)
        {
            string strPath = Path.GetFullPath(Convert.ToString(Source));
            if (!File.Exists(strPath)) throw new FileNotFoundException("Attachment not found.", strPath);
            lstFiles.Add(strPath);
        }
    }
    #endregion
}
