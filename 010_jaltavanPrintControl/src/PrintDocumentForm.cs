using System;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace jaltavan.PrintControl
{
    /// <summary>
    /// Print preview form: shows the given control as it will be printed by
    /// PrintDocumentComponent, lets the PrintDocumentSettings be edited and prints it.
    /// </summary>
    public partial class PrintDocumentForm : Form
    {
        private PrintDocumentSettings _printDocumentSettings;
        private PrintDocumentComponent _printDocumentComponent;

        /// <summary>
        /// Constructor. Requires the control to preview and print.
        /// </summary>
        /// <param name="controlToPrint">Control to be printed</param>
        public PrintDocumentForm(Control controlToPrint)
        {
            InitializeComponent();
            _printDocumentSettings = new PrintDocumentSettings();
            _printDocumentComponent = new PrintDocumentComponent(controlToPrint, _printDocumentSettings);
            // Without a default printer the settings stay empty (see SetDefaults): the grid is
            // left empty and the preview reports the missing printer.
            if (_printDocumentSettings.PrinterSettings != null)
            {
                // The document, its page settings and the grid share one PrinterSettings, so what
                // is chosen in the grid is what the preview and the print use.
                _printDocumentSettings.PageSettings.PrinterSettings = _printDocumentSettings.PrinterSettings;
                _printDocumentComponent.PrinterSettings = _printDocumentSettings.PrinterSettings;
                _printDocumentComponent.DefaultPageSettings = _printDocumentSettings.PageSettings;
                _printDocumentSettings.CurrentPage = 1;
                propertyGrid.SelectedObject = _printDocumentSettings;
            }
            _printDocumentComponent.EndPrint += new PrintEventHandler(OnEndPrint);
            printPreviewControl.Document = _printDocumentComponent;
        }

        // The component counts the pages while they are drawn; the settings need the total for
        // their page range. A print may draw only a range: the total is the preview's.
        private void OnEndPrint(object sender, PrintEventArgs e)
        {
            if (_printDocumentComponent.PrintController.IsPreview)
            {
                _printDocumentSettings.TotalPages = _printDocumentComponent.PageTotal;
            }
            propertyGrid.Refresh();
        }

        private void ShowPage(int startPage)
        {
            // StartPage refuses a negative page and reads back clamped to the last page.
            printPreviewControl.StartPage = Math.Max(0, startPage);
            _printDocumentSettings.CurrentPage = printPreviewControl.StartPage + 1;
        }

        private void tsbPrint_Click(object sender, EventArgs e)
        {
            // The preview leaves its own controller on the document; printing needs the printer's.
            _printDocumentComponent.PrintController = new StandardPrintController();
            _printDocumentComponent.Print();
        }

        private void tsbSettings_Click(object sender, EventArgs e)
        {
            propertyGrid.Visible = tsbSettings.Checked;
        }

        private void tsbPrevious_Click(object sender, EventArgs e)
        {
            ShowPage(printPreviewControl.StartPage - 1);
        }

        private void tsbNext_Click(object sender, EventArgs e)
        {
            ShowPage(printPreviewControl.StartPage + 1);
        }

        private void tsbClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void propertyGrid_PropertyValueChanged(object s, PropertyValueChangedEventArgs e)
        {
            printPreviewControl.InvalidatePreview();
        }
    }
}
