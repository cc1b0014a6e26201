using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Reflection;
using System.Windows.Forms;

namespace jaltavan.PrintControl
{
    public class PrintDocumentComponent : PrintDocument
    {
        private IContainer components = null;
        private Control _controlToPrint = null;
        PrintDocumentSettings _printDocumentSettings;

        int _width;
        int _height;
        int _printedheight;

        List<TreeNode> _nodes;
        int _pageCounter;
        int _pageTotal;

        Size _defaultSize = new Size(600, 800);
        /// <summary>
        /// Constructor. Requires the control to print
        /// </summary>
        /// <param name="controlToPrint">Control to be printed</param>
        public PrintDocumentComponent(Control controlToPrint, PrintDocumentSettings printDocumentSettings)
        {
            InitializeComponent();
            _printDocumentSettings = printDocumentSettings;
            InitializeControl(controlToPrint);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                try
                {
                    components.Dispose();
                }
                finally
                {
                    base.Dispose(disposing);
                }
            }
            base.Dispose(disposing);
        }
        
        private void InitializeComponent()
        {
            this.BeginPrint += new PrintEventHandler(this.OnBeginPrint);
            this.PrintPage += new PrintPageEventHandler(this.OnPrintPage);
            this.EndPrint += new PrintEventHandler(this.OnEndPrint);
        }

        // sets the Control to print
        void InitializeControl(Control controlToPrint)
        {
            _controlToPrint = controlToPrint;

            Size size = CalculateSize();
            _width = size.Width;
            _height = size.Height;
            _printedheight = 0;
        }

        /// <summary>
        /// Gets or sets the print width
        /// </summary>
        public int PrintWidth
        {
            get { return _width; }
            set { _width = value; }
        }

        /// <summary>
        /// Gets or sets the print height
        /// </summary>
        public int PrintHeight
        {
            get { return _height; }
            set { _height = value; }
        }

        /// <summary>
        /// Gets or sets the total page count
        /// </summary>
        public int PageTotal
        {
            get { return _pageTotal; }
            set { _pageTotal = value; }
        }

        private int OverlapArea
        {
            get { return _printDocumentSettings.OverlapArea; }
        }

        private bool StretchControl
        {
            get { return _printDocumentSettings.StretchToFit; }
        }

        private void OnBeginPrint(object sender, PrintEventArgs e)
        {
            // Counters reset per print run; PageTotal set before printing is overwritten here.
            _pageCounter = 1;
            _pageTotal = 1;
        }

        private void OnPrintPage(object sender, PrintPageEventArgs e)
        {
            // Printed (not previewed), a page range sends only FromPage to ToPage: the pages
            // before it are passed over here, and the print ends after ToPage.
            bool range = !PrintController.IsPreview && _printDocumentSettings.PrintRange != PrintRange.AllPages;
            while (range && _pageCounter < _printDocumentSettings.FromPage)
            {
                _printedheight += e.MarginBounds.Height - OverlapArea;
                _pageCounter++;
                _pageTotal++;
            }

            // Each page enlarges the control, captures it and restores it, so the on-screen layout
            // is unchanged between pages; _printedheight carries the progress from one page to the
            // next.
            Size saveSize = new Size(_width, _height);
            DockStyle saveDock = _controlToPrint.Dock;
            Size originalPanelSize = new Size(_controlToPrint.Width, _controlToPrint.Height);
            Control parentPanel = _controlToPrint;
            List<Control> parents = new List<Control>();
            List<Size> sizes = new List<Size>();

            // Ancestor sizes are recorded from the immediate parent up to the top, so they can be
            // restored index by index after drawing.
            while (parentPanel.Parent != null)
            {
                parents.Add(parentPanel.Parent);
                sizes.Add(parentPanel.Parent.Size);
                parentPanel = parentPanel.Parent;
            }
            //blow up the panel and its parents
            _controlToPrint.Dock = DockStyle.None;
            _controlToPrint.Size = saveSize;
            // Setting Size can be refused while a parent bounds the control, so each pass grows
            // every ancestor by 100 and asks for one pixel more; the loop ends as soon as the size
            // differs from the on-screen size. If the target equals the on-screen size, the loop
            // keeps growing forever.
            while (_controlToPrint.Size == originalPanelSize)
            {
                foreach (Control _controlParent in parents)
                {
                    _controlParent.Size = new Size(_controlParent.Width + 100,
                     _controlParent.Height + 100);
                }

                saveSize = new Size(saveSize.Width + 1, saveSize.Height + 1);

                _controlToPrint.Size = saveSize;
            }
            ScrollToTop();

            int originalWidth = _width;
            int originalHeight = _height;

            //fit to page
            if (originalWidth > e.MarginBounds.Width)
            {
                // Keeps the aspect ratio when the content is wider than the margins; e.g.
                // 1000x2000 on a 700-wide margin becomes 700x1400.
                originalHeight = (int)((float)e.MarginBounds.Width / (float)originalWidth * originalHeight);
                originalWidth = e.MarginBounds.Width;
            }

            // A further page is needed only while the scaled height left after _printedheight
            // exceeds one margin height; stretching always prints on a single page, and a printed
            // range ends at ToPage.
            if (originalHeight - _printedheight > e.MarginBounds.Height && !StretchControl
                && !(range && _pageCounter >= _printDocumentSettings.ToPage))
            {
                e.HasMorePages = true;
            }
            else
            {
                e.HasMorePages = false;
            }

            GraphicsUnit unit = System.Drawing.GraphicsUnit.Point;

            // The capture uses _width and _height rather than the actual control size, so the two
            // must agree for the full content to appear.
            Bitmap bitmap = new Bitmap(_width, _height);
            DrawControl(_controlToPrint, bitmap);

            // Mono's printer graphics draw lines and images in the page unit (hundredths of an
            // inch) but text in points; drawn in points, scaled from hundredths of an inch, the
            // two agree. The transform stays from page to page: each page is scaled anew. A preview
            // is drawn as it is.
            if (Type.GetType("Mono.Runtime") != null && !PrintController.IsPreview)
            {
                e.Graphics.PageUnit = GraphicsUnit.Point;
                e.Graphics.ResetTransform();
                e.Graphics.ScaleTransform(0.72f, 0.72f);
            }

            // The centre position is estimated from character count times 0.625 of the point size,
            // not from a measured string width, so long or wide text will be off centre.
            float fontSizeCorrector = _printDocumentSettings.HeaderFont.SizeInPoints * 0.625f;
            //Print Header
            string headerText = _printDocumentSettings.HeaderText;
            e.Graphics.DrawString(_printDocumentSettings.HeaderText, _printDocumentSettings.HeaderFont, new SolidBrush(_printDocumentSettings.HeaderColor),
                    e.PageBounds.Width / 2 - ((float)headerText.Length * fontSizeCorrector / 2), 30);

            //Print Footer
            fontSizeCorrector = _printDocumentSettings.FooterFont.SizeInPoints * 0.625f;
            string footerText = _printDocumentSettings.FooterText;
            e.Graphics.DrawString(footerText, _printDocumentSettings.FooterFont, new SolidBrush(_printDocumentSettings.FooterColor),
                e.PageBounds.Width / 2 - ((float)footerText.Length * fontSizeCorrector / 2), e.PageBounds.Height - 50);

            int positionHeight = 0;
            int positionWidth = 0;

            //Page number
            string pageString = "Page " + _pageCounter;
            // A positionHeight of 0 means "do not draw", which is why None sets 0 and the draw
            // below is skipped on 0; a header offset of 0 would also suppress drawing.
            switch (_printDocumentSettings.PageNumberPlacement)
            {
                case TextPlacement.Header:
                    positionHeight = 30;
                    break;
                case TextPlacement.Footer:
                    positionHeight = e.PageBounds.Height - 50;
                    break;
                case TextPlacement.None:
                    positionHeight = 0;
                    break;
                default:
                    break;
            }

            // Center is not handled, so positionWidth stays 0 and the text is drawn at the left
            // page edge.
            switch (_printDocumentSettings.PageNumberAlignment)
            {
                case TextAlignment.Left:
                    positionWidth = 20;
                    break;
                case TextAlignment.Right:
                    // Right alignment approximates text width as length times font size; e.g.
                    // "Page 12" (7 chars) at 10 pt is placed 90 units left of the right edge less
                    // 20.
                    positionWidth = e.PageBounds.Width - 20 - (int)((float)pageString.Length * _printDocumentSettings.PageNumberFont.Size);
                    break;
                default:
                    break;
            }

            if (positionHeight != 0)
            {
                e.Graphics.DrawString(pageString, _printDocumentSettings.PageNumberFont, new SolidBrush(_printDocumentSettings.PageNumberColor), positionWidth, positionHeight);
            }

            //Date
            string dateString = _printDocumentSettings.FormatDateTime(DateTime.Now);
            positionHeight = 0;
            positionWidth = 0;
            
            switch (_printDocumentSettings.DatePlacement)
            {
                case TextPlacement.Header:
                    positionHeight = 30;
                    break;
                case TextPlacement.Footer:
                    positionHeight = e.PageBounds.Height - 50;
                    break;
                case TextPlacement.None:
                    positionHeight = 0;
                    break;
                default:
                    break;
            }

            switch (_printDocumentSettings.DateAlignment)
            {
                case TextAlignment.Left:
                    positionWidth = 20;
                    break;
                case TextAlignment.Right:
                    positionWidth = e.PageBounds.Width - 20 - (int)((float)dateString.Length * _printDocumentSettings.DateFont.Size);
                    break;
                default:
                    break;
            }

            if (positionHeight != 0)
            {
                e.Graphics.DrawString(dateString, _printDocumentSettings.DateFont, new SolidBrush(_printDocumentSettings.DateColor), positionWidth, positionHeight);
            }

            if (StretchControl)
            {
                e.Graphics.DrawImage(bitmap, e.MarginBounds, bitmap.GetBounds(ref unit), unit);
                e.HasMorePages = false;
            }
            else
            {
                // the scale factor between the size of the original bitmap and the newly drawn one
                float scaleFactor = (float)_height / (float)originalHeight;
                // recalculate original height to stop at margin
                originalHeight -= _printedheight;
                if (originalHeight > e.MarginBounds.Height)
                {
                    originalHeight = e.MarginBounds.Height;
                }
                // cut the section out of the original bitmap that is to be printed
                Rectangle rectangle = new Rectangle(0, (int)((float)_printedheight * scaleFactor), bitmap.Width, (int)((float)originalHeight * scaleFactor));
                Bitmap section = bitmap.Clone(rectangle, PixelFormat.Undefined);
                // draw the bitmap
                e.Graphics.DrawImage(section, new Rectangle(e.PageBounds.Width / 2 - originalWidth / 2, e.MarginBounds.Top, originalWidth, originalHeight));
            }

            if (e.HasMorePages)
            {
                // Next page starts one margin height further, minus OverlapArea, so the last
                // OverlapArea units of this page repeat at the top of the next.
                _printedheight += e.MarginBounds.Height - OverlapArea;
            }
            else
            {
                // Reset on the last page so a second print run starts from the top.
                _printedheight = 0;
            }

            // Restore ancestors before the control itself so its old size is not clamped by
            // enlarged parents.
            for (int i = 0; i < parents.Count; i++)
            {
                parents[i].Size = sizes[i];
            }

            _controlToPrint.Size = new Size(originalPanelSize.Width, originalPanelSize.Height);
            _controlToPrint.Dock = saveDock;

            // PageTotal counts pages as they are printed, so it is only final after the last page.
            if (e.HasMorePages)
            {
                _pageCounter++;
                _pageTotal++;
            } 
        }

        private void OnEndPrint(object sender, PrintEventArgs e)
        {
        }

        /// <summary>
        /// Retrieves a Bitmap image of the control to print.
        /// </summary>
        /// <returns></returns>
        public Bitmap GetBitmap()
        {
            // Same enlarge, capture and restore sequence as page printing, without paging or
            // scaling.
            Size saveSize = new Size(_width, _height);
            DockStyle saveDock = _controlToPrint.Dock;
            Size originalPanelSize = new Size(_controlToPrint.Width, _controlToPrint.Height);
            Control parentPanel = _controlToPrint;
            List<Control> parents = new List<Control>();
            List<Size> sizes = new List<Size>();

            while (parentPanel.Parent != null)
            {
                parents.Add(parentPanel.Parent);
                sizes.Add(parentPanel.Parent.Size);
                parentPanel = parentPanel.Parent;
            }

            //blow up the panel and its parents
            _controlToPrint.Dock = DockStyle.None;
            _controlToPrint.Size = saveSize;
            // Same growth loop as in page printing; it never ends if the wanted size equals the
            // current size.
            while (_controlToPrint.Size == originalPanelSize)
            {
                foreach (Control _controlParent in parents)
                {
                    _controlParent.Size = new Size(_controlParent.Width + 100,
                     _controlParent.Height + 100);
                }

                saveSize = new Size(saveSize.Width + 1, saveSize.Height + 1);

                _controlToPrint.Size = saveSize;
            }
            ScrollToTop();

            Bitmap bm = new Bitmap(_width, _height);
            DrawControl(_controlToPrint, bm);

            for (int i = 0; i < parents.Count; i++)
            {
                parents[i].Size = sizes[i];
            }

            _controlToPrint.Size = new Size(originalPanelSize.Width, originalPanelSize.Height);
            _controlToPrint.Dock = saveDock;

            return bm;
        }

        /// <summary>
        /// Calculates the visible size of the control
        /// </summary>
        /// <returns></returns>
        public Size CalculateSize()
        {
            // Detection is by substring of the type name, so any type whose name contains these
            // words takes the branch; the as-casts fall back to the default size when the type
            // does not match.
            Type type = _controlToPrint.GetType();
            // special handling for TreeView
            if (type.AssemblyQualifiedName.IndexOf("TreeView") >= 0)
            {
                TreeView element = _controlToPrint as TreeView;
                if (element != null)
                {
                    if (element.Nodes.Count == 0)
                    {
                        return _defaultSize;
                    }

                    int maxRight = 0;
                    int totalHeight = 0;
                    // Only nodes whose ancestors are all expanded count, so the height reflects
                    // what is currently shown; nodes under a collapsed node are excluded.
                    _nodes = new List<TreeNode>();
                    foreach (TreeNode _treeNode in element.Nodes)
                    {
                        EnumNodes(_treeNode);
                    }

                    foreach (TreeNode node in _nodes)
                    {
                        if (maxRight < node.Bounds.Right)
                        {
                            maxRight = node.Bounds.Right;
                        }
                    }

                    // Height assumes every visible node takes exactly ItemHeight; the 30 added on
                    // each side is a margin.
                    totalHeight = _nodes.Count * element.ItemHeight;

                    return new Size(maxRight + 30, totalHeight + 30);
                }
                return _defaultSize;
            }
            // special handling for ListView
            else if (type.AssemblyQualifiedName.IndexOf("ListView") >= 0)
            {
                ListView element = _controlToPrint as ListView;
                if (element != null)
                {
                    if (element.Items.Count > 0)
                    {
                        // Scrolls to the first item so item bounds are measured from the top of
                        // the list.
                        element.Items[0].EnsureVisible();
                        int maxRight = element.Items[0].Bounds.Width;
                        int maxBottom = element.Items[element.Items.Count - 1].Bounds.Bottom;

                        foreach (ListViewItem item in element.Items)
                        {
                            if (maxRight < item.Bounds.Right)
                            {
                                maxRight = item.Bounds.Right;
                            }

                            if (maxBottom < item.Bounds.Bottom)
                            {
                                maxBottom = item.Bounds.Bottom;
                            }
                        }

                        return new Size(maxRight + 30, maxBottom + 30);
                    }
                    else
                    {
                        return _defaultSize;
                    }
                }
                return _defaultSize;
            }
            // special handling for PropertyGrid
            else if (type.AssemblyQualifiedName.IndexOf("PropertyGrid") >= 0)
            {
                PropertyGrid element = _controlToPrint as PropertyGrid;
                if (element != null)
                {
                    element.ExpandAllGridItems();
                    if (element.SelectedObject == null)
                    {
                        return _defaultSize;
                    }
                    // Without a SelectedObject the default size is used; height allows 15 units per public property
                    // of the selected object, whether or not the grid shows it.
                    int properties = element.SelectedObject.GetType().GetProperties().Length;
                    return new Size(element.Right, properties * 15);
                }
                else
                {
                    return _defaultSize;
                }
            }

            // for all other controls have to approximate: go through all
            // control's child controls and get the maximum size
            if (_controlToPrint.Controls.Count > 0)
            {
                // at least 1:1
                int maxRight = 1;
                int maxBottom = 1;
                ScrollToTop();

                foreach (Control control in _controlToPrint.Controls)
                {
                    if (control.Bounds.Right > maxRight)
                    {
                        maxRight = control.Bounds.Right;
                    }

                    if (control.Bounds.Bottom > maxBottom)
                    {
                        maxBottom = control.Bounds.Bottom;
                    }
                }

                return new Size(maxRight, maxBottom);
            }
            else
            {
                try
                {
                    // Controls without children fall back to PreferredSize, or the default 600x800
                    // when that throws.
                    return new Size(_controlToPrint.PreferredSize.Width, _controlToPrint.PreferredSize.Height);
                }
                catch
                {
                    return _defaultSize;
                }
            }
        }

        private void EnumNodes(TreeNode treeNode)
        {
            // Contains keeps a node from being added twice, at a linear cost per node.
            if (!_nodes.Contains(treeNode))
            {
                // Parents come before their children, so a listed parent is a shown one.
                if (treeNode.Parent == null || (_nodes.Contains(treeNode.Parent) && treeNode.Parent.IsExpanded))
                {
                    _nodes.Add(treeNode);
                }
            }
            
            // Recursion visits all descendants even under collapsed parents; only adding is
            // filtered.
            foreach (TreeNode childTreeNode in treeNode.Nodes)
            {
                EnumNodes(childTreeNode);
            }
        }

        // An auto-scrolling control is measured and captured from scroll position 0, so it is
        // printed whole whatever it is scrolled to.
        private void ScrollToTop()
        {
            ScrollableControl scrollable = _controlToPrint as ScrollableControl;
            if (scrollable != null && scrollable.AutoScroll)
            {
                scrollable.AutoScrollPosition = Point.Empty;
            }
        }

        // Draws the control into the bitmap. Mono's DrawToBitmap paints the control alone, without
        // the controls on it, so there each visible child is drawn in its place as well, with the
        // parts Mono keeps out of Controls (a list view's rows and header).
        private static void DrawControl(Control control, Bitmap bitmap)
        {
            control.DrawToBitmap(bitmap, new Rectangle(0, 0, bitmap.Width, bitmap.Height));
            if (Type.GetType("Mono.Runtime") == null) return;
            Control[] children = (Control[])control.Controls.GetType().GetMethod("GetAllControls", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(control.Controls, null);
            using (Graphics g = Graphics.FromImage(bitmap))
            {
                for (int i = children.Length - 1; i >= 0; i--)
                {
                    Control child = children[i];
                    if (!child.Visible || child.Width <= 0 || child.Height <= 0) continue;
                    using (Bitmap part = new Bitmap(child.Width, child.Height))
                    {
                        DrawControl(child, part);
                        g.DrawImage(part, child.Left, child.Top);
                    }
                }
            }
        }
    }
}
