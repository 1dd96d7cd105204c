// Stand-in for Microsoft.Office.Interop.Word (Word over COM), which can't be had here. It holds
// only the members the classic site calls (Confirmation.ascx: open a .docx template, replace
// placeholders, save under another name, close). A document is the .docx package itself: the
// replacements are made in the text of word/document.xml, headers and footers (System.IO.Compression).
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Security;

namespace Microsoft.Office.Interop.Word
{
    public enum WdSaveOptions { wdDoNotSaveChanges = 0, wdPromptToSaveChanges = -2, wdSaveChanges = -1 }
    public enum WdFindWrap { wdFindStop = 0, wdFindContinue = 1, wdFindAsk = 2 }
    public enum WdReplace { wdReplaceNone = 0, wdReplaceOne = 1, wdReplaceAll = 2 }

    public interface _Application
    {
        void Quit(ref object SaveChanges, ref object OriginalFormat, ref object RouteDocument);
    }

    public class ApplicationClass : _Application
    {
        public Documents Documents { get; } = new Documents();

        /// <summary>
        /// This only forgets the opened documents and ignores SaveChanges. Word would end its
        /// process and save or discard changes as told.
        /// </summary>
        public void Quit(ref object SaveChanges, ref object OriginalFormat, ref object RouteDocument)
        {
            Documents.Clear();
        }
    }

    public class Documents
    {
        private readonly List<Document> m_list = new List<Document>();

        public Document Open(ref object FileName, ref object ConfirmConversions, ref object ReadOnly, ref object AddToRecentFiles,
            ref object PasswordDocument, ref object PasswordTemplate, ref object Revert, ref object WritePasswordDocument,
            ref object WritePasswordTemplate, ref object Format, ref object Encoding, ref object Visible,
            ref object OpenAndRepair, ref object DocumentDirection, ref object NoEncodingDialog)
        {
            // Every argument except FileName is ignored, so ReadOnly, the passwords, Format and
            // Visible have no effect here, unlike in Word.
            Document doc = new Document(Convert.ToString(FileName));
            m_list.Add(doc);
            return doc;
        }

        internal void Clear()
        {
            m_list.Clear();
        }
    }

    public class Document
    {
        // Parts of the package whose text can be searched: the main text, headers and footers.
        internal readonly Dictionary<string, string> Parts = new Dictionary<string, string>();
        private readonly byte[] m_package;

        internal Document(string sPath)
        {
            m_package = File.ReadAllBytes(sPath);
            using (ZipArchive zip = new ZipArchive(new MemoryStream(m_package), ZipArchiveMode.Read))
            {
                foreach (ZipArchiveEntry e in zip.Entries)
                {
                    if (e.FullName == "word/document.xml" || e.FullName.StartsWith("word/header") || e.FullName.StartsWith("word/footer"))
                    {
                        using (StreamReader r = new StreamReader(e.Open()))
                        {
                            Parts[e.FullName] = r.ReadToEnd();
                        }
                    }
                }
            }
        }

        public IEnumerable StoryRanges
        {
            get
            {
                List<Range> ranges = new List<Range>();
                foreach (string sPart in new List<string>(Parts.Keys))
                {
                    ranges.Add(new Range(this, sPart));
                }
                return ranges;
            }
        }

        public void Activate()
        {
        }

        /// <summary>
        /// FileFormat and every other option are ignored, so the package is always written as
        /// .docx, where Word converts to the requested format.
        /// </summary>
        public void SaveAs(ref object FileName, ref object FileFormat, ref object LockComments, ref object Password,
            ref object AddToRecentFiles, ref object WritePassword, ref object ReadOnlyRecommended, ref object EmbedTrueTypeFonts,
            ref object SaveNativePictureFormat, ref object SaveFormsData, ref object SaveAsAOCELetter, ref object Encoding,
            ref object InsertLineBreaks, ref object AllowSubstitutions, ref object LineEnding, ref object AddBiDiMarks)
        {
            MemoryStream ms = new MemoryStream();
            ms.Write(m_package, 0, m_package.Length);
            using (ZipArchive zip = new ZipArchive(ms, ZipArchiveMode.Update, true))
            {
                foreach (KeyValuePair<string, string> part in Parts)
                {
                    zip.GetEntry(part.Key).Delete();
                    using (StreamWriter w = new StreamWriter(zip.CreateEntry(part.Key).Open()))
                    {
                        w.Write(part.Value);
                    }
                }
            }
            File.WriteAllBytes(Convert.ToString(FileName), ms.ToArray());
        }

        /// <summary>
        /// The body is empty, so nothing is saved and the document stays in Documents, unlike in
        /// Word, which closes it.
        /// </summary>
        public void Close(ref object SaveChanges, ref object OriginalFormat, ref object RouteDocument)
        {
        }
    }

    public class Range
    {
        private readonly Document m_doc;
        private readonly string m_sPart;

        internal Range(Document doc, string sPart)
        {
            m_doc = doc;
            m_sPart = sPart;
            Find = new Find(this);
        }

        public Find Find { get; }

        // Replaces the first (or every) occurrence of the text in this part; the text is matched
        // as it stands in the XML, with the replacement escaped for XML.
        internal bool Replace(string sFind, string sReplace, bool bAll)
        {
            string sXml = m_doc.Parts[m_sPart];
            string sFindXml = SecurityElement.Escape(sFind);
            string sReplaceXml = SecurityElement.Escape(sReplace ?? "");
            int n = sXml.IndexOf(sFindXml, StringComparison.Ordinal);
            if (sFindXml.Length == 0 || n < 0)
            {
                return false;
            }
            sXml = bAll ? sXml.Replace(sFindXml, sReplaceXml) : sXml.Substring(0, n) + sReplaceXml + sXml.Substring(n + sFindXml.Length);
            m_doc.Parts[m_sPart] = sXml;
            return true;
        }
    }

    public class Replacement
    {
        public string Text { get; set; }
    }

    public class Find
    {
        private readonly Range m_range;

        internal Find(Range range)
        {
            m_range = range;
        }

        public string Text { get; set; }
        public Replacement Replacement { get; } = new Replacement();
        public WdFindWrap Wrap { get; set; }

        /// <summary>
        /// Match options and Wrap are ignored, and matching is case-sensitive on raw XML, so text
        /// that Word splits across runs is not found. Any Replace other than wdReplaceAll still
        /// replaces one occurrence, where Word with wdReplaceNone only finds.
        /// </summary>
        public bool Execute(ref object FindText, ref object MatchCase, ref object MatchWholeWord, ref object MatchWildcards,
            ref object MatchSoundsLike, ref object MatchAllWordForms, ref object Forward, ref object Wrap, ref object Format,
            ref object ReplaceWith, ref object Replace, ref object MatchKashida, ref object MatchDiacritics,
            ref object MatchAlefHamza, ref object MatchControl)
        {
            string sFind = FindText is string ? (string)FindText : Text;
            string sReplace = ReplaceWith is string ? (string)ReplaceWith : Replacement.Text;
            bool bAll = Replace is WdReplace && (WdReplace)Replace == WdReplace.wdReplaceAll;
            return m_range.Replace(sFind, sReplace, bAll);
        }
    }
}
