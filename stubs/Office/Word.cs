// Stand-in for Word automation (Microsoft.Office.Interop.Word): open a document file, set its password, save.
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Word
{
    /// <summary>The Word host; CreateObject("Word.Application") finds it by its ProgId.</summary>
    [ProgId("Word.Application")]
    public class Application
    {
        public Documents Documents { get; } = new Documents();
        /// <summary>Nothing runs behind the stand-in, so there is nothing to end.</summary>
        public void Quit() { }
    }

    public class Documents
    {
        /// <summary>Takes its arguments ByRef as Object, as the callers pass them; only FileName is used.</summary>
        public Document Open(ref object FileName, ref object ConfirmConversions, ref object ReadOnly, ref object AddToRecentFiles,
            ref object PasswordDocument, ref object PasswordTemplate, ref object Revert, ref object WritePasswordDocument,
            ref object WritePasswordTemplate, ref object Format, ref object Encoding, ref object Visible,
            ref object OpenAndRepair, ref object DocumentDirection, ref object NoEncodingDialog, ref object XMLTransform)
        {
            return new Document((string)FileName);
        }
    }

    /// <summary>Password is asked to open the document; Save records it beside the file.</summary>
    public class Document : OfficeFile
    {
        internal Document(string strPath) : base(strPath) { }
        /// <summary>The file was read whole at Open, so closing holds nothing back.</summary>
        public void Close() { }
    }
}
