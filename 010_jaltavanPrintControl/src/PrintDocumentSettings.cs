using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace jaltavan.PrintControl
{
    /// <summary>
    /// Summary description for PrintDocumentSettings.
    /// </summary> 
    [DefaultProperty("SelectedPrinter")]
    public sealed class PrintDocumentSettings : IDisposable
    {
        /// <summary>
        /// Attribute string for the printer category.
        /// </summary>
        private const String catPrinter = "Choice of printer";

        /// <summary>
        /// Attribute string for the document category.
        /// </summary>
        private const String catPrinterProperties = "Printer Details";

        /// <summary>
        /// Attribute string for the document category.
        /// </summary>
        private const String catDocument = "Document";

        /// <summary>
        /// Attribute string for the margin category.
        /// </summary>
        private const String catPageMargins = "Page Margins";

        /// <summary>
        /// Attribute string for page range category.
        /// </summary>
        private const String catPageRange = "Page Range";

        /// <summary>
        /// Attribute string for paper category.
        /// </summary>
        private const String catPaper = "Paper";

        /// <summary>
        /// Attribute string for document category.
        /// </summary>
        private const String catDocumentText = "Text Above (Header)";

        /// <summary>
        /// Attribute string for document category.
        /// </summary>
        private const String catDocumentText2 = "Text Below (Footer)";

        /// <summary>
        /// Attribute string for page number category.
        /// </summary>
        private const String catTextPageNumber = "Text Page Number";

        /// <summary>
        /// Attribute string for print date category.
        /// </summary>
        private const String catTextPrintDate = "Text Print Date";

        /// <summary>
        /// The printer settings.
        /// </summary>
        private PrinterSettings _printerSettings;

        /// <summary>
        /// The page settings.
        /// </summary>
        private PageSettings _pageSettings;

        /// <summary>
        /// The selected printer name.
        /// </summary>
        private string _selectedPrinter;

        /// <summary>
        /// The default printer name.
        /// </summary>
        private string _defaultPrinter;

        /// <summary>
        /// Paper kind indication.
        /// </summary>
        private PaperKind _paperKind;

        /// <summary>
        /// Paper source tray indication.
        /// </summary>
        private PaperSourceKind _paperSourceKind;

        /// <summary>
        /// Printer resolution indication.
        /// </summary>
        private PrinterResolutionKind _printerResolutionKind;

        /// <summary>
        /// Page orientation.
        /// </summary>
        private PageOrientation _pageOrientation;

        /// <summary>
        /// Duplex option.
        /// </summary>
        private Duplex _duplex;

        /// <summary>
        /// Collate option.
        /// </summary>
        private bool _collate;

        /// <summary>
        /// Number of copies to print.
        /// </summary>
        private int _copies;

        /// <summary>
        /// Print range.
        /// </summary>
        private PrintRange _printRange;

        /// <summary>
        /// Print from page.
        /// </summary>
        private int _fromPage;

        /// <summary>
        /// Print to page.
        /// </summary>
        private int _toPage;

        /// <summary>
        /// Print to file.
        /// </summary>
        private bool _printToFile;

        /// <summary>
        /// The output file name to print to.
        /// </summary>
        private string _fileName;

        /// <summary>
        /// The margins.
        /// </summary>
        private Margins _margins;

        /// <summary>
        /// Indicates hundredths of inch margins on page as true or physical printer's top and left  margins as false.
        /// </summary>
        private bool _originAtMargins;

        /// <summary>
        /// The height of the page overlap.
        /// </summary>
        private int _overlapArea;

        /// <summary>
        /// Indicates scale to fit controls or not.
        /// </summary>
        private bool _stretchToFit;

        /// <summary>
        /// Currunt page.
        /// </summary>
        private int _currentPage;

        /// <summary>
        /// Total pages.
        /// </summary>
        private int _totalPages;

        /// <summary>
        /// The header text.
        /// </summary>
        private string _headerText;

        /// <summary>
        /// The header font.
        /// </summary>
        private Font _headerFont;

        /// <summary>
        /// The header color.
        /// </summary>
        private Color _headerColor;

        /// <summary>
        /// The footer text.
        /// </summary>
        private string _footerText;

        /// <summary>
        /// The footer font.
        /// </summary>
        private Font _footerFont;

        /// <summary>
        /// The footer color.
        /// </summary>
        private Color _footerColor;

        /// <summary>
        /// The placement of the page number.
        /// </summary>
        private TextPlacement _pagenrPlacement;

        /// <summary>
        /// The alignment of the page number.
        /// </summary>
        private TextAlignment _pagenrAlignment;

        /// <summary>
        /// The page number font.
        /// </summary>
        private Font _pagenrFont;

        /// <summary>
        /// The page number color.
        /// </summary>
        private Color _pagenrColor;

        /// <summary>
        /// The placement of the print date.
        /// </summary>
        private TextPlacement _datePlacement;

        /// <summary>
        /// The alignment of the print date.
        /// </summary>
        private TextAlignment _dateAlignment;

        /// <summary>
        /// The print date font.
        /// </summary>
        private Font _dateFont;

        /// <summary>
        /// The print date color.
        /// </summary>
        private Color _dateColor;

        /// <summary>
        /// The default font.
        /// </summary>
        private Font _font = new Font("Arial", 10, FontStyle.Regular);

        /// <summary>
        /// Class constructor.
        /// </summary>
        public PrintDocumentSettings()
        {
            SetDefaults();
        }

        /// <summary>
        /// Set default printer settings.
        /// </summary>
        public void SetDefaults()
        {
            // Reading DefaultPrinter enumerates every installed printer and may show a message
            // box. The result is kept in _defaultPrinter so this runs once per call.
            _defaultPrinter = DefaultPrinter;
            // When no installed printer reports itself as default, the method returns here.
            // _printerSettings and _pageSettings then stay null, and every property that forwards
            // to them needs a printer before it can be used.
            if (String.IsNullOrEmpty(_defaultPrinter))
            {
                return;
            }
            // Both settings objects must exist before the property assignments below, because most
            // setters write straight through to _printerSettings or _pageSettings.
            PrinterSettings = new PrinterSettings();
            PageSettings = new PageSettings();

            // The printer is chosen before paper kind, source and resolution. Those setters look
            // up matching entries in the lists this printer name exposes through _printerSettings.
            SelectedPrinter = _defaultPrinter;
            PaperKind = System.Drawing.Printing.PaperKind.A4.ToString();
            PaperSourceKind = System.Drawing.Printing.PaperSourceKind.AutomaticFeed.ToString();
            PrinterResolutionKind = System.Drawing.Printing.PrinterResolutionKind.Medium.ToString();
            PageOrientation = PageOrientation.Portrait;
            // The parameterless Margins constructor gives 100 hundredths of an inch on each side.
            // That matches the DefaultValue on the Margins property.
            Margins = new Margins();
            Duplex = System.Drawing.Printing.Duplex.Simplex.ToString();
            Collate = false;
            Copies = 1;
            // TotalPages has to be set before FromPage and ToPage. Their setters reject any value
            // above TotalPages, and a fresh instance has TotalPages 0, so setting FromPage = 1
            // first would show a message box and keep the old value. Because PrintRange still
            // holds its default AllPages here, this assignment also sets the page range fields to
            // 1 and 1 directly.
            TotalPages = 1;
            FromPage = 1;
            ToPage = 1;
            // Setting AllPages last fixes the range to 1..TotalPages, regardless of the FromPage
            // and ToPage assignments above.
            PrintRange = PrintRange.AllPages;
            PrintToFile = false;

            // The value 10 matches the DefaultValue on OverlapArea. The property grid compares
            // against that attribute when it decides whether a value differs from the default.
            OverlapArea = 10;
            StretchToFit = false;

            HeaderText = "Document header";
            // One Font instance is shared by the header, footer, page number and date until a
            // caller replaces one of them. Disposing this object disposes _font, which every
            // property still holding it also uses.
            HeaderFont = _font;
            HeaderColor = Color.Blue;

            FooterText = "Document footer";
            FooterFont = _font;
            FooterColor = Color.Blue;

            PageNumberPlacement = TextPlacement.Footer;
            PageNumberAlignment = TextAlignment.Right;
            PageNumberFont = _font;
            PageNumberColor = Color.Blue;

            DatePlacement = TextPlacement.Footer;
            DateAlignment = TextAlignment.Left;
            DateFont = _font;
            DateColor = Color.Blue;
        }

        /// <summary>
        /// Get/set PageSettings.
        /// </summary>
        [Browsable(false), Category(catDocument)]
        public PageSettings PageSettings
        {
            get { return _pageSettings; }
            set { _pageSettings = value; }
        }

        /// <summary>
        /// Orientation of the page - portrait or landscape.
        /// </summary>
        [DisplayName("Page orientation"), Category(catDocument),
         DefaultValue(PageOrientation.Portrait),
         Description("Portrait or landscape orientation.")]
        public PageOrientation PageOrientation
        {
            set
            {
                _pageOrientation = value;
                // PageSettings stores orientation only as a Landscape flag, so Portrait maps to
                // false.
                _pageSettings.Landscape = _pageOrientation == PageOrientation.Landscape;
            }
            get { return _pageOrientation; }
        }

        /// <summary>
        /// Get/set the duplex option.
        /// </summary>
        [TypeConverter(typeof(DuplexKindSelectionConverter)),
         DefaultValue("Simplex"),
         Description("Double-sided options: Simplex=single."),
         DisplayName("Print double-sided"), Category(catDocument)]
        public string Duplex
        {
            set
            {
                if (value != null)
                {
                    // The Duplex name is parsed with Enum.Parse, which throws ArgumentException
                    // for an unknown name. A null value is ignored and keeps the previous duplex
                    // option.
                    _duplex = (Duplex)Enum.Parse(typeof(Duplex), value);
                    _printerSettings.Duplex = _duplex;
                }
            }
            get { return _duplex.ToString(); }
        }

        /// <summary>
        /// Get/set number of copies to be printed.
        /// </summary>
        [Description("Number of copies that should be printed."),
        Category(catDocument), DisplayName("Print amount"),
        DefaultValue(1)]
        public int Copies
        {
            set
            {
                // Copies is limited to 1..10. A rejected value shows a message box and keeps the
                // previous count, so callers cannot detect the failure from an exception.
                if (value < 1 || value > 10)
                {
                    MessageBox.Show("Value must be between 1 and 10",
                        "Print preview...", MessageBoxButtons.OK, MessageBoxIcon.Hand,
                        MessageBoxDefaultButton.Button1, 0);
                    return;
                }
                _copies = value;
                // The narrowing cast to short cannot overflow because the check above keeps the
                // value at 10 or less.
                _printerSettings.Copies = (short)value;
            }
            get { return _copies; }
        }

        /// <summary>
        /// Get/set collation for multiple copies.
        /// </summary>
        [Category(catDocument),
         Description("In case of more than one copy, collation will keep page numbers together."),
         DisplayName("Print collation"), DefaultValue(false)]
        public bool Collate
        {
            set
            {
                _collate = value;
                _printerSettings.Collate = value;
            }
            get { return _collate; }
        }

        /// <summary>
        /// Get/set the print to file option.
        /// </summary>
        [Category(catDocument),
         Description("Indicates whether the document should be printed as a bitmap to a file."),
         DefaultValue(false), DisplayName("Print to file")]
        public bool PrintToFile
        {
            set
            {
                _printToFile = value;
                _printerSettings.PrintToFile = _printToFile;
            }
            get { return _printToFile; }
        }

        /// <summary>
        /// Get/set the output filename to print to.
        /// </summary>
        [Category(catDocument), DisplayName("Print to file name"),
        Description("Supply a bitmap (bmp) file to print to.")]
        public string FileName
        {
            set
            {
                _fileName = value;
                _printerSettings.PrintFileName = _fileName;
            }
            get
            {
                return _fileName;
            }
        }

        /// <summary>
        /// Get/set print margins on the page as true or physical printer's top and left margins as false.
        /// </summary>
        [DisplayName("Origin at margins"), Description(""),
         Browsable(false), Category(catPageMargins), DefaultValue(false)]
        public bool OriginAtMargins
        {
            set { _originAtMargins = value; }
            get { return _originAtMargins; }
        }

        /// <summary>
        /// Get/set the page margins.
        /// </summary>
        [Category(catPageMargins),
         DisplayName("Paper margins"),
         Description("Margin measurements in hundredths of an inch."),
         TypeConverter(typeof(MarginsConverter)),
         DefaultValue("100; 100; 100; 100")]
        public Margins Margins
        {
            set
            {
                _margins = value;
                _pageSettings.Margins = value;
            }
            get { return _margins; }
        }

        /// <summary>
        /// The size (height) of the page overlap. 
        /// </summary>
        [DefaultValue(10), Category(catPageMargins), Description("Page overlap size in pixels."),
        DisplayName("Page overlap")]
        public int OverlapArea
        {
            set { _overlapArea = value; }
            get { return _overlapArea; }
        }

        /// <summary>
        /// Get/set stretchToFit to fit controls.
        /// </summary>
        [DisplayName("Stretch to fit"),
        DefaultValue(false), Category(catPageMargins),
        Description("Stretch control to fit page.")]
        public bool StretchToFit
        {
            get { return _stretchToFit; }
            set { _stretchToFit = value; }
        }

        /// <summary>
        /// Get/set PrintRange - what to print.
        /// </summary>
        [Description("The range of the document that should be printed."),
        DefaultValue(PrintRange.AllPages), DisplayName("Range choice"),
        Category(catPageRange)]
        public PrintRange PrintRange
        {
            set
            {
                _printRange = value;
                _printerSettings.PrintRange = value;
                // The range kind decides the page bounds through the FromPage and ToPage setters,
                // so their 1..TotalPages check applies. With AllPages and TotalPages 5, the result
                // is pages 1 to 5. With CurrentPage while CurrentPage is still 0, FromPage rejects
                // the value and keeps its previous page. SomePages keeps whatever bounds were
                // entered.
                switch (value)
                {
                    case PrintRange.AllPages:
                        FromPage = 1;
                        ToPage = TotalPages;
                        break;
                    case PrintRange.CurrentPage:
                        FromPage = CurrentPage;
                        ToPage = FromPage;
                        break;
                    case PrintRange.Selection:
                        FromPage = 1;
                        // Selection is reduced to page 1 only. ToPage follows FromPage, so both
                        // become 1 when TotalPages is at least 1.
                        ToPage = FromPage;
                        break;
                    case PrintRange.SomePages:
                        break;
                }
            }
            get { return _printRange; }
        }

        /// <summary>
        /// Get/set page number to print from.
        /// </summary>
        [Description("Print document starting from this page number."),
        Category(catPageRange), DefaultValue(1),
        DisplayName("Range from page")]
        public int FromPage
        {
            set
            {
                // The only bound is 1..TotalPages; FromPage is not compared with ToPage. An
                // out-of-range value shows a message box and returns, so the stored page and
                // PrinterSettings.FromPage keep their earlier values and no exception reaches the
                // caller.
                if (value < 1 || value > TotalPages)
                {
                    MessageBox.Show("Value must be between 1 and " + TotalPages,
                        "Print preview...", MessageBoxButtons.OK, MessageBoxIcon.Hand,
                        MessageBoxDefaultButton.Button1, 0);
                    return;
                }
                _fromPage = value;
                _printerSettings.FromPage = value;
            }
            get { return _fromPage; }
        }

        /// <summary>
        /// Get/set page number to print to.
        /// </summary>
        [Category(catPageRange), DisplayName("Range to page"),
        DefaultValue(1), Description("Print document up to and including this page number.")]
        public int ToPage
        {
            set
            {
                // ToPage has the same 1..TotalPages bound as FromPage. A rejected value leaves
                // _toPage and PrinterSettings.ToPage unchanged.
                if (value < 1 || value > TotalPages)
                {
                    MessageBox.Show("Value must be between 1 and " + TotalPages,
                        "Print preview...", MessageBoxButtons.OK, MessageBoxIcon.Hand,
                        MessageBoxDefaultButton.Button1, 0);
                    return;
                }
                _toPage = value;
                _printerSettings.ToPage = value;
            }
            get { return _toPage; }
        }

        /// <summary>
        /// Set current page no.
        /// </summary>
        [Browsable(false), Category(catPageRange), ReadOnly(true)]
        public int CurrentPage
        {
            set
            {
                _currentPage = value;
                if (_printRange == PrintRange.CurrentPage)
                {
                    // These assignments write the backing fields directly. No range check or
                    // message box runs, and PrinterSettings.FromPage/ToPage are not updated by
                    // this setter.
                    _fromPage = _currentPage;
                    _toPage = _currentPage;
                }
            }
            get { return _currentPage; }
        }

        /// <summary>
        /// Set total pages.
        /// </summary>
        [ReadOnly(true), DisplayName("Total pages"), DefaultValue(0),
        Category(catPageRange), Browsable(false)]
        public int TotalPages
        {
            set
            {
                _totalPages = value;
                // Page bounds follow the new total only while the range is AllPages. For example,
                // TotalPages 7 gives pages 1 to 7. Like CurrentPage, this writes the fields
                // directly and skips validation.
                if (_printRange == PrintRange.AllPages)
                {
                    _fromPage = 1;
                    _toPage = _totalPages;
                }
            }
            get { return _totalPages; }
        }

        /// <summary>
        /// Get/set PrinterSettings.
        /// </summary>
        [RefreshProperties(RefreshProperties.All),
         Category(catPrinter), Browsable(false)]
        public PrinterSettings PrinterSettings
        {
            get { return _printerSettings; }
            set { _printerSettings = value; }
        }

        /// <summary>
        /// Get the default printer name.
        /// </summary>
        [Category(catPrinter), Browsable(false)]
        public string DefaultPrinter
        {
            get
            {
                try
                {
                    // Each installed printer name gets its own PrinterSettings so that
                    // IsDefaultPrinter can be read for that printer. This getter does not read
                    // _printerSettings, so it works in the constructor before that field exists.
                    foreach (string printer in PrinterSettings.InstalledPrinters)
                    {
                        var settings = new PrinterSettings();
                        settings.PrinterName = printer;
                        if (settings.IsDefaultPrinter)
                        {
                            return printer;
                        }
                    }
                }
                catch (InvalidPrinterException)
                {
                    // An invalid default printer is reported to the user with a message box, and
                    // the getter then falls through to return an empty string. This UI can appear
                    // during construction.
                    MessageBox.Show("The default printer is invalid.",
                        "Print preview...", MessageBoxButtons.OK, MessageBoxIcon.Hand,
                        MessageBoxDefaultButton.Button1, 0);
                }
                return string.Empty;
            }
        }

        /// <summary>
        /// Get/set the printer that has been selected.
        /// </summary>
        [Category(catPrinter), DisplayName("Selected printer"),
        TypeConverter(typeof(PrinterSelectionConverter)),
        RefreshProperties(RefreshProperties.All),
        Description("Choice for the selected printer.")]
        public string SelectedPrinter
        {
            set
            {
                _selectedPrinter = value;
                // Only the printer name changes. The paper, source and resolution stored for the
                // previous printer are not re-applied, and their getters re-validate against the
                // new printer. RefreshProperties.All makes the property grid re-read those values.
                _printerSettings.PrinterName = value;
            }
            get
            {
                return _selectedPrinter;
            }
        }

        /// <summary>
        /// The paper kind to use.
        /// </summary>
        [DisplayName("Paper size kind"),
        DefaultValue("A4"), Category(catPaper),
        Description("Paper size kind for selected printer."),
        TypeConverter(typeof(PaperKindSelectionConverter))]
        public string PaperKind
        {
            set
            {
                if (value != null)
                {
                    // Enum.Parse throws ArgumentException for a name that is not a PaperKind
                    // member. A null value leaves both the field and PageSettings untouched.
                    _paperKind = (PaperKind)Enum.Parse(typeof(PaperKind), value);
                    // When the printer has no size of this kind, SetPaperSize returns the
                    // printer's default size, and that is what PageSettings receives.
                    _pageSettings.PaperSize = SetPaperSize(_paperKind);
                }
            }
            get
            {
                // The getter can report a kind other than the one stored. If the current printer
                // offers _paperKind it is returned. Otherwise the printer's first paper size is
                // used, or the PaperSize default when the list is empty. This matters after
                // SelectedPrinter changes, because the stored kind is not re-applied to
                // _pageSettings.
                return ValidatePaperSize(_paperKind).ToString();
            }
        }

        /// <summary>
        /// The paper source to use.
        /// </summary>
        [DisplayName("Paper source tray"),
        TypeConverter(typeof(PaperSourceKindSelectionConverter)),
        DefaultValue("AutomaticFeed"), Description("Paper source tray for selected printer."),
        Category(catPaper)]
        public string PaperSourceKind
        {
            set
            {
                if (value != null)
                {
                    // This follows the same pattern as PaperKind: an unknown name throws, null is
                    // ignored, and a source the printer lacks becomes a new PaperSource.
                    _paperSourceKind = (PaperSourceKind)Enum.Parse(typeof(PaperSourceKind), value);
                    _pageSettings.PaperSource = SetPaperSource(_paperSourceKind);
                }
            }
            get
            {
                return ValidatePaperSource(_paperSourceKind).ToString();
            }
        }

        /// <summary>
        /// The printer resolution to use.
        /// </summary>
        [Category(catPaper), DisplayName("Printer resolution"),
        TypeConverter(typeof(PrinterResolutionKindSelectionConverter)),
        Description("Resolution choice for selected printer."),
        DefaultValue("Medium")]
        public string PrinterResolutionKind
        {
            set
            {
                if (value != null)
                {
                    // This follows the same pattern as PaperKind: an unknown name throws, null is
                    // ignored, and a resolution the printer lacks becomes its default resolution.
                    _printerResolutionKind =
                        (PrinterResolutionKind)
                        Enum.Parse(typeof(PrinterResolutionKind), value);
                    _pageSettings.PrinterResolution = SetPrinterResolution(_printerResolutionKind);
                }
            }
            get
            {
                return ValidatePrinterResolution(_printerResolutionKind).ToString();
            }
        }

        /// <summary>
        /// Set paper size kind.
        /// </summary>
        /// <param name="paperKind">Paper size kind.</param>
        /// <returns></returns>
        private PaperSize SetPaperSize(PaperKind paperKind)
        {
            // The first size whose Kind matches wins. Several entries can share a kind (for
            // example Custom), so later ones are never chosen here.
            foreach (PaperSize paperSize in _printerSettings.PaperSizes)
            {
                if (paperSize.Kind == paperKind)
                {
                    return paperSize;
                }
            }
            return _printerSettings.DefaultPageSettings.PaperSize;
        }

        /// <summary>
        /// Validate paper size kind.
        /// </summary>
        /// <param name="paperKind">Paper size kind.</param>
        /// <returns></returns>
        private PaperKind ValidatePaperSize(PaperKind paperKind)
        {
            foreach (PaperSize paperSize in _printerSettings.PaperSizes)
            {
                if (paperSize.Kind == paperKind)
                {
                    return paperKind;
                }
            }
            // This is the fallback when the printer does not list the requested kind: the first
            // reported size, or the kind of an empty PaperSize when the printer reports none.
            return _printerSettings.PaperSizes.Count > 0 ? _printerSettings.PaperSizes[0].Kind : new PaperSize().Kind;
        }

        /// <summary>
        /// Set paper source.
        /// </summary>
        /// <param name="paperSourceKind">Paper source kind.</param>
        /// <returns></returns>
        private PaperSource SetPaperSource(PaperSourceKind paperSourceKind)
        {
            foreach (PaperSource paperSource in _printerSettings.PaperSources)
            {
                if (paperSource.Kind == paperSourceKind)
                {
                    return paperSource;
                }
            }
            return new PaperSource();
        }

        /// <summary>
        /// Validate paper source kind.
        /// </summary>
        /// <param name="paperSourceKind">Paper source kind.</param>
        /// <returns></returns>
        private PaperSourceKind ValidatePaperSource(PaperSourceKind paperSourceKind)
        {
            foreach (PaperSource paperSource in _printerSettings.PaperSources)
            {
                if (paperSource.Kind == paperSourceKind)
                {
                    return paperSourceKind;
                }
            }
            // The fallback is the printer's first source, or the kind of a new PaperSource when
            // the printer lists none.
            return _printerSettings.PaperSources.Count > 0
                       ? _printerSettings.PaperSources[0].Kind
                       : new PaperSource().Kind;
        }

        /// <summary>
        /// Set printer resolution.
        /// </summary>
        /// <param name="printerResolutionKind">Printer resolution kind.</param>
        /// <returns></returns>
        private PrinterResolution SetPrinterResolution(PrinterResolutionKind printerResolutionKind)
        {
            foreach (PrinterResolution printerResolution in _printerSettings.PrinterResolutions)
            {
                if (printerResolution.Kind == printerResolutionKind)
                {
                    return printerResolution;
                }
            }
            return _printerSettings.DefaultPageSettings.PrinterResolution;
        }

        /// <summary>
        /// Validate printer resolution kind.
        /// </summary>
        /// <param name="printerResolutionKind">Printer resolution kind.</param>
        /// <returns></returns>
        private PrinterResolutionKind ValidatePrinterResolution(PrinterResolutionKind printerResolutionKind)
        {
            foreach (PrinterResolution printerResolution in _printerSettings.PrinterResolutions)
            {
                if (printerResolution.Kind == printerResolutionKind)
                {
                    return printerResolutionKind;
                }
            }
            // The fallback is the printer's first resolution, or the kind of a new
            // PrinterResolution when the printer lists none.
            return _printerSettings.PrinterResolutions.Count > 0
                       ? _printerSettings.PrinterResolutions[0].Kind
                       : new PrinterResolution().Kind;
        }

        /// <summary>
        /// Returns true if control supports color printing.
        /// </summary>
        [Browsable(false), Category(catPrinterProperties), DisplayName("Supports colour")]
        public bool SupportsColour
        {
            get { return _printerSettings.SupportsColor; }
        }

        /// <summary>
        /// Returns true if control supports double-sided printing.
        /// </summary>
        [DisplayName("Double-sided printing"), Category(catPrinterProperties), Browsable(false)]
        public bool CanDuplex
        {
            get { return _printerSettings.CanDuplex; }
        }

        /// <summary>
        /// Get if control is plotter device.
        /// </summary>
        [Category(catPrinterProperties), Browsable(false)]
        public bool IsPlotter
        {
            get { return _printerSettings.IsPlotter; }
        }

        /// <summary>
        /// Indicates if the printer is valid.
        /// </summary>
        [Category(catPrinterProperties), Browsable(false)]
        public bool IsValid
        {
            get { return _printerSettings.IsValid; }
        }

        /// <summary>
        /// Get/set document header text.
        /// </summary>
        [Description("Text for the document header (e.g. document name)."),
        Category(catDocumentText), DisplayName("Document header text"),
        DefaultValue("Document")]
        public string HeaderText
        {
            set { _headerText = value; }
            get { return _headerText; }
        }

        /// <summary>
        /// Get/set document header font.
        /// </summary>
        [Description("Font for the document header."),
        Category(catDocumentText), DisplayName("Font")]
        public Font HeaderFont
        {
            set { _headerFont = value; }
            get { return _headerFont; }
        }

        /// <summary>
        /// Get/set document header color.
        /// </summary>
        [Category(catDocumentText), Description("Color for the document header."),
        DisplayName("Font color")]
        public Color HeaderColor
        {
            set { _headerColor = value; }
            get { return _headerColor; }
        }

        /// <summary>
        /// Get/set page number text placement header or footer.
        /// </summary>
        [DefaultValue(TextPlacement.Footer), DisplayName("Placing"), Category(catTextPageNumber),
        Description("Placement of the page number.")]
        public TextPlacement PageNumberPlacement
        {
            get { return _pagenrPlacement; }
            set { _pagenrPlacement = value; }
        }

        /// <summary>
        /// Get/set text page number text alignment to left or right.
        /// </summary>
        [Description("Alignment of the page number."), DisplayName("Alignment"),
        DefaultValue(TextAlignment.Right), Category(catTextPageNumber)]
        public TextAlignment PageNumberAlignment
        {
            get { return _pagenrAlignment; }
            set { _pagenrAlignment = value; }
        }

        /// <summary>
        /// Get/set page number font.
        /// </summary>
        [DisplayName("Font"), Description("Font for the page number."),
        Category(catTextPageNumber),
        DefaultValue("Arial")]
        public Font PageNumberFont
        {
            get { return _pagenrFont; }
            set { _pagenrFont = value; }
        }

        /// <summary>
        /// Get/set page number color.
        /// </summary>
        [DisplayName("Font color"), Category(catTextPageNumber),
        Description("Color for the page number.")]
        public Color PageNumberColor
        {
            get { return _pagenrColor; }
            set { _pagenrColor = value; }
        }

        /// <summary>
        /// Get/set print date text placement header or footer.
        /// </summary>
        [DisplayName("Placing"), Category(catTextPrintDate),
        Description("Placement of the print date."),
        DefaultValue(TextPlacement.Footer)]
        public TextPlacement DatePlacement
        {
            get { return _datePlacement; }
            set { _datePlacement = value; }
        }

        /// <summary>
        /// Get/set alignment of the print date to left or right.
        /// </summary>
        [DefaultValue(TextAlignment.Left), Category(catTextPrintDate),
        Description("Alignment of the print date."), DisplayName("Alignment")]
        public TextAlignment DateAlignment
        {
            get { return _dateAlignment; }
            set { _dateAlignment = value; }
        }

        /// <summary>
        /// Get/set print date font.
        /// </summary>
        [Description("Font for the print date.")]
        [DefaultValue("Arial"),
        DisplayName("Font"), Category(catTextPrintDate)]
        public Font DateFont
        {
            get { return _dateFont; }
            set { _dateFont = value; }
        }

        /// <summary>
        /// Get/set print date color.
        /// </summary>
        [Description("Color for the print date."), DisplayName("Font color"),
        Category(catTextPrintDate)]
        public Color DateColor
        {
            get { return _dateColor; }
            set { _dateColor = value; }
        }

        /// <summary>
        /// Get/set document footer text.
        /// </summary>
        [Category(catDocumentText2),
        Description("Text for the document footer."), DefaultValue(""),
        DisplayName("Document footer text")]
        public string FooterText
        {
            set { _footerText = value; }
            get { return _footerText; }
        }

        /// <summary>
        /// Get/set document footer font.
        /// </summary>
        [DisplayName("Font"), DefaultValue("Arial"),
        Description("Font for the document footer."),
        Category(catDocumentText2)]
        public Font FooterFont
        {
            set { _footerFont = value; }
            get { return _footerFont; }
        }

        /// <summary>
        /// Get/set document footer color.
        /// </summary>
        [DisplayName("Font color"), Category(catDocumentText2),
        Description("Color for the document footer.")]
        public Color FooterColor
        {
            set { _footerColor = value; }
            get { return _footerColor; }
        }

        /// <summary>
        /// Format date time in a friendly format.
        /// </summary> 
        /// <param name="dateTime">Date time.</param>
        /// <returns>Return formatted date time.</returns>
        public string FormatDateTime(DateTime dateTime)
        {
            // Day, hour and minute are zero-padded to two digits, and the month is a fixed
            // three-letter English abbreviation whatever the culture. Day 5 of month 3 at 14:07
            // gives "05-MAR-" followed by the year and " 14:07". The year uses D2, so a four-digit
            // year prints in full.
            return string.Format("{0:D2}", dateTime.Day) + "-" +
                        GetDtgMonth(dateTime.Month) + "-" +
                        string.Format("{0:D2}", dateTime.Year) + " " +
                        string.Format("{0:D2}", dateTime.Hour) + ":" +
                        string.Format("{0:D2}", dateTime.Minute);
        }

        /// <summary>
        /// Format month number to text.
        /// </summary>
        /// <param name="month">Month number.</param>
        /// <returns>Return month text.</returns>
        private static string GetDtgMonth(int month)
        {
            var mon = string.Empty;
            // A month outside 1..12 yields an empty string. DateTime.Month is always within 1..12,
            // so FormatDateTime always gets a name.
            switch (month)
            {
                case 1:
                    mon = "JAN";
                    break;
                case 2:
                    mon = "FEB";
                    break;
                case 3:
                    mon = "MAR";
                    break;
                case 4:
                    mon = "APR";
                    break;
                case 5:
                    mon = "MAY";
                    break;
                case 6:
                    mon = "JUN";
                    break;
                case 7:
                    mon = "JUL";
                    break;
                case 8:
                    mon = "AUG";
                    break;
                case 9:
                    mon = "SEP";
                    break;
                case 10:
                    mon = "OCT";
                    break;
                case 11:
                    mon = "NOV";
                    break;
                case 12:
                    mon = "DEC";
                    break;
            }
            return mon;
        }

        /// <summary>
        /// Performs application-defined tasks associated with freeing,
        /// releasing, or resetting unmanaged resources.
        /// </summary>
        public void Dispose()
        {
            // Dispose of the managed and unmanaged resources.
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Dispose(bool disposing) executes in two distinct scenarios.
        /// </summary>
        /// <param name="disposing">Disposing</param>
        private void Dispose(bool disposing)
        {
            // If disposing equals true, dispose all managed and unmanaged resources.
            if (disposing)
            {
                // _font is the same instance given to HeaderFont, FooterFont, PageNumberFont and
                // DateFont in SetDefaults. After this call, any of those properties not reassigned
                // refers to a disposed font.
                _font.Dispose();
            }
        }
    }

    /// <summary>
    /// Printer selection converter.
    /// </summary>
    public class PrinterSelectionConverter : StringConverter
    {
        /// <summary>
        /// Class constructor.
        /// </summary>
        public PrinterSelectionConverter()
        {
        }

        /// <summary>
        /// Returns whether this object supports a standard set of values that can be picked from a list.
        /// </summary>
        /// <param name="context"></param>
        /// <returns>true or false.</returns>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns whether the collection of standard values returned from System.ComponentModel.TypeConverter.GetStandardValues()
        /// is an exclusive list.
        /// </summary>
        /// <param name="context"></param>
        /// <returns>An System.Boolean value</returns>
        public override bool GetStandardValuesExclusive(ITypeDescriptorContext context)
        {
            // An exclusive list means the grid offers a drop-down only. A printer name can be
            // picked from the installed list but not typed freely.
            return true;
        }

        /// <summary>
        /// Returns a collection of installed printers.
        /// </summary>
        /// <param name="context">An ITypeDescriptorContext that provides a format context</param>
        /// <returns>TypeConverter.StandardValuesCollection.</returns>
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            var items = new Collection<string>();
            // Installed printers are read each time the grid asks for values, so printers added
            // after construction appear as well.
            PrinterSettings.StringCollection installedPrinters = PrinterSettings.InstalledPrinters;
            if (installedPrinters != null)
            {
                foreach (string installedPrinter in installedPrinters)
                {
                    items.Add(installedPrinter);
                }
            }
            return new StandardValuesCollection(items);
        }
    }

    /// <summary>
    /// Printer resolution selection converter.
    /// </summary>
    public class PrinterResolutionKindSelectionConverter : StringConverter
    {
        /// <summary>
        /// Class constructor.
        /// </summary>
        public PrinterResolutionKindSelectionConverter()
        {
        }

        /// <summary>
        /// Returns whether this object supports a standard set of values that can be picked from a list.
        /// </summary>
        /// <param name="context">Context.</param>
        /// <returns>true or false.</returns>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns whether the collection of standard values returned from System.ComponentModel.TypeConverter.GetStandardValues()
        /// is an exclusive list.
        /// </summary>
        /// <param name="context">Context.</param>
        /// <returns>true or false.</returns>
        public override bool GetStandardValuesExclusive(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns a collection of paper resolution for the selected printer.
        /// </summary>
        /// <param name="context">An ITypeDescriptorContext that provides a format context</param>
        /// <returns>TypeConverter.StandardValuesCollection</returns>
        public override StandardValuesCollection
            GetStandardValues(ITypeDescriptorContext context)
        {
            var items = new Collection<PrinterResolutionKind>();
            // The list is filled only when the grid shows a single PrintDocumentSettings. For any
            // other instance the drop-down is empty.
            var printDocumentSettings = context.Instance as PrintDocumentSettings;
            if (printDocumentSettings != null)
            {
                foreach (
                    PrinterResolution printresolution in printDocumentSettings.PrinterSettings.PrinterResolutions)
                {
                    // Custom resolutions are left out, so the drop-down offers only named
                    // resolution kinds reported by the printer.
                    if (printresolution.Kind != PrinterResolutionKind.Custom)
                    {
                        items.Add(printresolution.Kind);
                    }
                }
            }
            return new StandardValuesCollection(items);
        }
    }

    /// <summary>
    /// Duplex selection converter.
    /// </summary>
    public class DuplexKindSelectionConverter : StringConverter
    {
        /// <summary>
        /// Returns whether this object supports a standard set of values that can be picked from a list.
        /// </summary>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns whether the collection of standard values is an exclusive list.
        /// </summary>
        public override bool GetStandardValuesExclusive(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns the duplex options of the selected printer: Simplex, and the two-sided
        /// options only when the printer can print double-sided.
        /// </summary>
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            var items = new Collection<Duplex>();
            items.Add(Duplex.Simplex);
            var printDocumentSettings = context.Instance as PrintDocumentSettings;
            if (printDocumentSettings != null && printDocumentSettings.PrinterSettings.CanDuplex)
            {
                items.Add(Duplex.Vertical);
                items.Add(Duplex.Horizontal);
            }
            return new StandardValuesCollection(items);
        }
    }

    /// <summary>
    /// Paper size kind selection converter.
    /// </summary>
    public class PaperKindSelectionConverter : StringConverter
    {
        /// <summary>
        /// Returns whether this object supports a standard set of values that can be picked from a list.
        /// </summary>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns whether the collection of standard values is an exclusive list.
        /// </summary>
        public override bool GetStandardValuesExclusive(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns a collection of paper size kinds for the selected printer.
        /// </summary>
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            var items = new Collection<PaperKind>();
            var printDocumentSettings = context.Instance as PrintDocumentSettings;
            if (printDocumentSettings != null)
            {
                foreach (PaperSize paperSize in printDocumentSettings.PrinterSettings.PaperSizes)
                {
                    // Custom sizes share one kind name, so they are left out like custom
                    // resolutions.
                    if (paperSize.Kind != PaperKind.Custom && !items.Contains(paperSize.Kind))
                    {
                        items.Add(paperSize.Kind);
                    }
                }
            }
            return new StandardValuesCollection(items);
        }
    }

    /// <summary>
    /// Paper source selection converter.
    /// </summary>
    public class PaperSourceKindSelectionConverter : StringConverter
    {
        /// <summary>
        /// Returns whether this object supports a standard set of values that can be picked from a list.
        /// </summary>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns whether the collection of standard values is an exclusive list.
        /// </summary>
        public override bool GetStandardValuesExclusive(ITypeDescriptorContext context)
        {
            return true;
        }

        /// <summary>
        /// Returns a collection of paper source trays for the selected printer.
        /// </summary>
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            var items = new Collection<PaperSourceKind>();
            var printDocumentSettings = context.Instance as PrintDocumentSettings;
            if (printDocumentSettings != null)
            {
                foreach (PaperSource paperSource in printDocumentSettings.PrinterSettings.PaperSources)
                {
                    if (!items.Contains(paperSource.Kind))
                    {
                        items.Add(paperSource.Kind);
                    }
                }
            }
            return new StandardValuesCollection(items);
        }
    }
}
