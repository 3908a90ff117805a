// Stand-in for Microsoft.Office.Interop.Word (Office interop, not served here; there is no Word and no COM on this
// machine). A document is its text with fields in it; the file is plain UTF-8 text in which a field is written
// {CODE} or {CODE|result}, e.g. "Geachte {DOCVARIABLE Aanhef|heer Jansen},". Documents.Add reads a template in
// that form, Fields.Update puts the document variables into the DOCVARIABLE fields, SaveAs writes the form back
// (or, as PDF/XPS/text, only the text as it reads). CreateObject("Word.Application") finds Application by its ProgId.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;

namespace Microsoft.Office.Interop.Word
{
    public enum WdSaveFormat
    {
        wdFormatDocument = 0, wdFormatTemplate = 1, wdFormatText = 2, wdFormatXMLDocument = 12,
        wdFormatXMLDocumentMacroEnabled = 13, wdFormatXMLTemplate = 14, wdFormatDocumentDefault = 16,
        wdFormatPDF = 17, wdFormatXPS = 18,
    }

    public enum WdSaveOptions { wdPromptToSaveChanges = -2, wdSaveChanges = -1, wdDoNotSaveChanges = 0 }

    public enum WdOrientation { wdOrientPortrait = 0, wdOrientLandscape = 1 }

    public enum WdMailMergeMainDocType { wdNotAMergeDocument = -1, wdFormLetters = 0, wdMailingLabels = 1, wdEnvelopes = 2, wdDirectory = 3, wdEMail = 4, wdFax = 6 }

    public enum WdUnits { wdCharacter = 1, wdWord = 2, wdSentence = 3, wdParagraph = 4, wdLine = 5, wdStory = 6, wdCell = 12 }

    public enum WdMovementType { wdMove = 0, wdExtend = 1 }

    [ProgId("Word.Application")]
    public partial class Application
    {
        public Application()
        {
            Documents = new Documents(this);
            Selection = new Selection(this);
        }

        public Documents Documents { get; }

        /// <summary>The document added or opened last; Word refuses when none is open.</summary>
        public Document ActiveDocument => Documents.ToList().LastOrDefault() ?? throw new COMException("Deze opdracht is niet beschikbaar omdat er geen document is geopend.");

        /// <summary>The insertion point in the active document.</summary>
        public Selection Selection { get; }

        public Template NormalTemplate { get; } = new Template();

        public bool Visible { get; set; }

        public void Quit(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            foreach (Document document in Documents.ToList())
                document.Close(SaveChanges);
        }
    }

    public class Documents : IEnumerable
    {
        private readonly Application _application;
        private readonly List<Document> _documents = new List<Document>();

        internal Documents(Application application)
        {
            _application = application;
        }

        public int Count => _documents.Count;

        /// <summary>A new document with the text and fields of the template.</summary>
        public Document Add(object Template = null, object NewTemplate = null, object DocumentType = null, object Visible = null)
        {
            var document = Template == null ? new Document() : Document.Load(Convert.ToString(Template), null);
            document.Application = _application;
            _documents.Add(document);
            return document;
        }

        public Document Open(object FileName, object ConfirmConversions = null, object ReadOnly = null, object AddToRecentFiles = null,
            object PasswordDocument = null, object PasswordTemplate = null, object Revert = null, object WritePasswordDocument = null,
            object WritePasswordTemplate = null, object Format = null, object Encoding = null, object Visible = null)
        {
            var path = Convert.ToString(FileName);
            var document = Document.Load(path, path);
            document.Application = _application;
            _documents.Add(document);
            return document;
        }

        internal void Remove(Document document) => _documents.Remove(document);

        internal List<Document> ToList() => _documents.ToList();

        public IEnumerator GetEnumerator() => _documents.ToList().GetEnumerator();
    }

    public partial class Document
    {
        private static readonly Regex FieldPattern = new Regex(@"\{([^{}|]*)(?:\|([^{}]*))?\}");

        // The document's content: strings and fields in reading order.
        internal readonly List<object> Parts = new List<object>();

        public Document()
        {
            Fields = new Fields(this);
            Variables = new Variables();
            MailMerge = new MailMerge();
        }

        public PageSetup PageSetup { get; } = new PageSetup();

        public MailMerge MailMerge { get; }

        public Application Application { get; internal set; }

        public string FullName { get; private set; } = "";

        public string Name => Path.GetFileName(FullName);

        public bool Saved { get; set; } = true;

        public Fields Fields { get; }

        public Variables Variables { get; }

        public Range Content => new Range(this);

        public Range Range(object Start = null, object End = null) => new Range(this);

        internal static Document Load(string path, string fullName)
        {
            if (!System.IO.File.Exists(path)) throw new COMException("Word kan het bestand niet vinden: " + path);
            var document = new Document { FullName = fullName ?? "" };
            var text = System.IO.File.ReadAllText(path, Encoding.UTF8);
            var position = 0;
            foreach (Match match in FieldPattern.Matches(text))
            {
                if (match.Index > position) document.Parts.Add(text.Substring(position, match.Index - position));
                document.Parts.Add(new Field(match.Groups[1].Value.Trim(), match.Groups[2].Success ? match.Groups[2].Value : ""));
                position = match.Index + match.Length;
            }
            if (position < text.Length) document.Parts.Add(text.Substring(position));
            return document;
        }

        /// <summary>The text as it reads: each field shows its result.</summary>
        internal string Text => string.Concat(Parts.Select(part => part is Field f ? f.Result.Text : (string)part));

        public void SaveAs(object FileName = null, object FileFormat = null, object LockComments = null, object Password = null,
            object AddToRecentFiles = null, object WritePassword = null, object ReadOnlyRecommended = null, object EmbedTrueTypeFonts = null,
            object SaveNativePictureFormat = null, object SaveFormsData = null, object SaveAsAOCELetter = null, object Encoding = null,
            object InsertLineBreaks = null, object AllowSubstitutions = null, object LineEnding = null, object AddBiDiMarks = null)
        {
            var path = Convert.ToString(FileName);
            var format = FileFormat == null ? WdSaveFormat.wdFormatDocumentDefault : (WdSaveFormat)Convert.ToInt32(FileFormat);
            string content;
            if (format == WdSaveFormat.wdFormatPDF || format == WdSaveFormat.wdFormatXPS || format == WdSaveFormat.wdFormatText)
                content = Text;
            else
                content = string.Concat(Parts.Select(part => part is Field f ? "{" + f.Code.Text + (f.Result.Text.Length > 0 ? "|" + f.Result.Text : "") + "}" : (string)part));
            System.IO.File.WriteAllText(path, content, System.Text.Encoding.UTF8);
            if (format != WdSaveFormat.wdFormatPDF && format != WdSaveFormat.wdFormatXPS)
            {
                FullName = path;
                Saved = true;
            }
        }

        public void SaveAs2(object FileName = null, object FileFormat = null) => SaveAs(FileName, FileFormat);

        public void Save()
        {
            if (string.IsNullOrEmpty(FullName)) throw new COMException("Het document heeft nog geen naam.");
            SaveAs(FullName);
        }

        /// <summary>Prints the text as it reads: the stand-in's printer is a folder (WORD_STANDIN_PRINTER, else "Word\Printer" in temp).</summary>
        public void PrintOut(object Background = null, object Append = null, object Range = null, object OutputFileName = null)
        {
            var printer = Environment.GetEnvironmentVariable("WORD_STANDIN_PRINTER");
            if (string.IsNullOrEmpty(printer)) printer = Path.Combine(Path.GetTempPath(), "Word", "Printer");
            Directory.CreateDirectory(printer);
            System.IO.File.WriteAllText(Path.Combine(printer, Guid.NewGuid().ToString("N") + ".txt"), Text, System.Text.Encoding.UTF8);
        }

        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            if (SaveChanges != null && Convert.ToInt32(SaveChanges) == (int)WdSaveOptions.wdSaveChanges && !string.IsNullOrEmpty(FullName))
                Save();
            Application?.Documents.Remove(this);
        }
    }

    public class Range
    {
        private readonly Document _document;
        private readonly Field _field;
        private string _text;

        internal Range(Document document) { _document = document; }

        internal Range(Field field, string text) { _field = field; _text = text; }

        public string Text
        {
            get => _document != null ? _document.Text : _text;
            set
            {
                if (_document != null)
                {
                    _document.Parts.Clear();
                    _document.Parts.Add(value ?? "");
                    _document.Saved = false;
                }
                else
                {
                    _text = value ?? "";
                }
            }
        }
    }

    public class Field
    {
        internal Field(string code, string result)
        {
            Code = new Range(this, code);
            Result = new Range(this, result);
        }

        public Range Code { get; }

        public Range Result { get; }

        internal Document Document { get; set; }

        /// <summary>A DOCVARIABLE field shows its variable, or Word's error text when the document lacks it.</summary>
        public bool Update()
        {
            var code = Code.Text.Trim();
            if (!code.StartsWith("DOCVARIABLE", StringComparison.OrdinalIgnoreCase)) return true;
            var name = code.Substring("DOCVARIABLE".Length).Trim().Trim('"').Split(' ')[0];
            var variable = Document?.Variables.Find(name);
            Result.Text = variable != null ? variable.Value : "Fout! Er is geen documentvariabele opgegeven.";
            return variable != null;
        }
    }

    public class Fields : IEnumerable
    {
        private readonly Document _document;

        internal Fields(Document document) { _document = document; }

        private IEnumerable<Field> All => _document.Parts.OfType<Field>().Select(f => { f.Document = _document; return f; });

        public int Count => All.Count();

        /// <summary>Fields are counted from 1, as in Word.</summary>
        public Field this[int Index] => All.ElementAt(Index - 1);

        /// <summary>Updates every field; 0 when all went well, otherwise the number of the first that failed.</summary>
        public int Update()
        {
            var index = 0;
            var failed = 0;
            foreach (var field in All.ToList())
            {
                index++;
                if (!field.Update() && failed == 0) failed = index;
            }
            return failed;
        }

        public IEnumerator GetEnumerator() => All.ToList().GetEnumerator();
    }

    public class Variable
    {
        internal Variable(string name, string value) { Name = name; Value = value; }

        public string Name { get; }

        public string Value { get; set; }

        public void Delete() => Owner?.Remove(this);

        internal Variables Owner { get; set; }
    }

    public class Variables : IEnumerable
    {
        private readonly List<Variable> _variables = new List<Variable>();

        public int Count => _variables.Count;

        /// <summary>By name (case ignored, as in Word) or by number from 1; a missing name throws as Word does.</summary>
        public Variable this[object Index]
        {
            get
            {
                if (Index is int number) return _variables[number - 1];
                return Find(Convert.ToString(Index)) ?? throw new COMException("Het object is verwijderd.");
            }
        }

        public Variable Add(string Name, object Value = null)
        {
            if (Find(Name) != null) throw new COMException("De naam is al in gebruik.");
            var variable = new Variable(Name, Convert.ToString(Value)) { Owner = this };
            _variables.Add(variable);
            return variable;
        }

        internal Variable Find(string name) => _variables.FirstOrDefault(variable => string.Equals(variable.Name, name, StringComparison.OrdinalIgnoreCase));

        internal void Remove(Variable variable) => _variables.Remove(variable);

        public IEnumerator GetEnumerator() => _variables.ToList().GetEnumerator();
    }

    public class PageSetup
    {
        public WdOrientation Orientation { get; set; } = WdOrientation.wdOrientPortrait;
    }

    /// <summary>The template a document is based on (Normal); Saved false means Word asks to save it on quitting.</summary>
    public class Template
    {
        public bool Saved { get; set; } = true;
    }

    /// <summary>A mail merge: its main document type and its data source, a file whose first line names the merge fields.</summary>
    public class MailMerge
    {
        public WdMailMergeMainDocType MainDocumentType { get; set; } = WdMailMergeMainDocType.wdNotAMergeDocument;

        public MailMergeDataSource DataSource { get; private set; }

        public void OpenDataSource(string Name, object Format = null, object ConfirmConversions = null, object ReadOnly = null,
            object LinkToSource = null, object AddToRecentFiles = null, object PasswordDocument = null, object PasswordTemplate = null,
            object Revert = null, object WritePasswordDocument = null, object WritePasswordTemplate = null, object Connection = null,
            object SQLStatement = null, object SQLStatement1 = null, object OpenExclusive = null, object SubType = null)
        {
            if (!System.IO.File.Exists(Name)) throw new COMException("Word kan de gegevensbron niet openen: " + Name);
            DataSource = new MailMergeDataSource(Name, (System.IO.File.ReadLines(Name, Encoding.UTF8).FirstOrDefault() ?? "").Split(','));
        }
    }

    public class MailMergeDataSource
    {
        internal MailMergeDataSource(string name, string[] fieldNames) { Name = name; FieldNames = fieldNames; }

        public string Name { get; }

        public IList<string> FieldNames { get; }
    }

    /// <summary>The insertion point: a position in the text of the active document.</summary>
    public partial class Selection
    {
        private readonly Application _application;

        internal Selection(Application application) { _application = application; }

        public int Start { get; set; }

        public int End { get; set; }

        /// <summary>Moves to the start of the document (wdStory) or of the line; returns how far the start moved.</summary>
        public int HomeKey(object Unit = null, object Extend = null)
        {
            var text = _application.ActiveDocument.Text;
            var start = Math.Min(Start, text.Length);
            var target = start == 0 || Unit != null && Convert.ToInt32(Unit) == (int)WdUnits.wdStory ? 0 : text.LastIndexOf('\n', start - 1) + 1;
            if (Extend == null || Convert.ToInt32(Extend) == (int)WdMovementType.wdMove) End = target;
            var moved = start - target;
            Start = target;
            return moved;
        }
    }
}
