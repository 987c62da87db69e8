/*
 * Prints a ListView as a paged document, with a title, column headings and one line per item,
 * through the PrintPage handler of a PrintDocument. The constructor gives the paper a custom
 * height based on the item count and applies the printer settings it is given. Print and
 * PrintPreview reset the paging state before they send the document to the printer or to a preview
 * dialog. On the first page the handler measures the column widths, then runs a dry layout pass to
 * count the pages, then draws the page. After the last page it resets its state, so the same
 * object can print again.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using VR.PrintPreview;

namespace PrintList
{
    public class PrintList
    {
        private PrintDocument _pd;
        /// <summary>
        /// The setter detaches the handler from the old document before it attaches it to the new
        /// one, so the handler never runs twice per page and never stays on a replaced document.
        /// </summary>
        private PrintDocument pd
        {
            get
            {
                return _pd;
            }
            set
            {
                if (_pd != null) _pd.PrintPage -= pd_PrintPage;
                _pd = value;
                if (_pd != null) _pd.PrintPage += pd_PrintPage;
            }
        }

        /// <summary>
        /// Index of the next item to lay out. The counting pass and the drawing pass both use it.
        /// </summary>
        private int CurrRow = 0;
        private ListView _ListView1;

        private ListView ListView1
        {
            get
            {
                return _ListView1;
            }
            set
            {
                _ListView1 = value;
            }
        }

        private int iCount = 0;
        private string MyTitle = null;
        private PrinterSettings ps;
        private Font f = null;
        private Brush b = Brushes.Black;
        private Graphics g;
        /// <summary>
        /// numpages holds the total found by the counting pass, and curpagenum is the page being
        /// drawn.
        /// </summary>
        private int numpages = 0, curpagenum = 0;
        private bool flFirstPage = true, flCountPages = true;
        /// <summary>
        /// Holds one width per column. The array is never cleared, so a repeat print keeps earlier
        /// widths as lower bounds.
        /// </summary>
        private int[] cols = new int[1];

        public PrintList(ListView listv, PrinterSettings ps, string title)
        {
            ListView1 = listv;
            // Index of the last item. It is -1 for an empty list, which makes both row loops run
            // zero times.
            iCount = ListView1.Items.Count - 1;
            cols = new int[ListView1.Columns.Count];
            f = ListView1.Font;
            pd = new PrintDocument();
            {
                PageSettings pageSettings = pd.DefaultPageSettings;
                double n;
                int MyLi = ListView1.Items.Count;
                // Paper height grows by 20 per item. For example, 10 items give 10*20+350 = 550,
                // so the paper is 800 by 550 in hundredths of an inch.
                n = (MyLi * 20) + 350;
                PaperSize pp = new PaperSize("Cust", 800, (int)Math.Round(n));
                pageSettings.Margins.Top = 15;
                pageSettings.Margins.Bottom = 20;
                pageSettings.PaperSize = pp;
                // The orientation chosen in the printer settings: under Mono the page does not take it from them.
                pageSettings.Landscape = ps.DefaultPageSettings.Landscape;
            }
            pd.PrinterSettings = ps;
            MyTitle = title;
            pd.DocumentName = MyTitle;
        }

        private EnhancedPrintPreviewDialog ppv = new EnhancedPrintPreviewDialog();
        private PreviewPrintController ppc = new PreviewPrintController();

        public void Print()
        {
            numpages = 1;
            curpagenum = 1;
            CurrRow = 0;
            flFirstPage = true;
            flCountPages = true;

            pd.Print();
        }

        public void PrintPreview()
        {
            numpages = 1;
            curpagenum = 1;
            CurrRow = 0;
            flFirstPage = true;
            flCountPages = true;

            ppv.Document = pd;
            ppv.ShowDialog();
        }

        private void pd_PrintPage(object sender, PrintPageEventArgs e)
        {
            Graphics myg;
            string s;
            int cx1 = 1;
            int cx2 = 0;
            int x, xx, y, pagenumpos, curpos, linepos, fontheight, lcount, cw;
            ListViewItem li;
            int i;

            myg = e.Graphics;
            SizeF sz = myg.MeasureString("W", f);
            fontheight = (int)Math.Round(sz.Height);

            pagenumpos = e.PageBounds.Height - fontheight - cx1;
            cw = 0;
            curpos = 0;
            xx = 0;
            lcount = 0;
            s = null;
            x = pd.DefaultPageSettings.Margins.Left;
            y = pd.DefaultPageSettings.Margins.Top;

            // Widths are measured only once per print job, because the flag is set back to true
            // only after the last page.
            if (flFirstPage)
            {
                flFirstPage = false;
                // check column widths size the column to ensure the entire string can print
                foreach (ListViewItem item in ListView1.Items)
                {
                    // An item may have fewer subitems than there are columns; missing cells are
                    // skipped.
                    for (int j = 0; j <= ListView1.Columns.Count - 1 && j < item.SubItems.Count; j++)
                    {
                        sz = myg.MeasureString(item.SubItems[j].Text, f);
                        lcount = (int)Math.Round(sz.Width);
                        // Keeps the widest cell seen in this column. An item with fewer subitems
                        // simply leaves the width as it was.
                        if (lcount > cols[j]) cols[j] = lcount;
                    }
                }
                // check column headers
                for (int j = 0; j <= ListView1.Columns.Count - 1; j++)
                {
                    // The on-screen column width and the measured header text also act as
                    // minimums. For example, a width of 100, a header of 60 and a longest cell of
                    // 130 give cols[j] = 130.
                    lcount = ListView1.Columns[j].Width;
                    if (lcount > cols[j]) cols[j] = lcount;
                    sz = myg.MeasureString(ListView1.Columns[j].Text, f);
                    lcount = (int)Math.Round(sz.Width);
                    if (lcount > cols[j]) cols[j] = lcount;
                }
            }

            // Dry run of the same layout as the drawing code. It starts at the same y of Top +
            // 2*fontheight + 3, so the count matches the pages that are drawn.
            while (flCountPages)
            {
                // draw headings
                x = pd.DefaultPageSettings.Margins.Left;
                y = pd.DefaultPageSettings.Margins.Top;  // zero
                y = y + fontheight;
                y = y + (cx1 * 2);
                xx = x; // left most
                for (int j = 0; j <= ListView1.Columns.Count - 1; j++) // calculate right most
                {
                    xx = xx + cols[j] + 5;
                }

                y = y + fontheight;

                // space rows
                y = y + cx1;

                // This break test must stay identical to the one in the drawing loop, or the "of
                // N" total would be wrong.
                for (i = CurrRow; i <= iCount; i++)
                {
                    if (y >= (e.MarginBounds.Top + e.MarginBounds.Height - (2 * fontheight)))
                    {
                        break;
                    }
                    else
                    {
                        li = ListView1.Items[i];
                        xx = x;
                        for (int j = 0; j <= ListView1.Columns.Count - 1; j++)
                        {
                            xx = xx + cols[j] + 5;
                        }
                        y = y + fontheight;
                        CurrRow = CurrRow + 1;
                    }
                }

                if (CurrRow > iCount)
                {
                    flCountPages = false;
                    // Rewinds to the first row so drawing starts at item 0 once counting is done.
                    // Clearing flCountPages keeps later pages from counting again.
                    CurrRow = 0;
                    x = pd.DefaultPageSettings.Margins.Left;
                    y = pd.DefaultPageSettings.Margins.Top;
                }
                else
                {
                    // The next simulated page starts at the row where this one broke off.
                    CurrRow = i;
                    numpages = numpages + 1;
                }
            }

            x = pd.DefaultPageSettings.Margins.Left;
            y = pd.DefaultPageSettings.Margins.Top;
            // title at the top of page
            myg.DrawString(MyTitle, f, b, x, y);
            y = y + fontheight;
            // underline
            e.Graphics.DrawLine(Pens.Black, x, y, e.MarginBounds.Width + e.MarginBounds.Left, y);

            // print headings
            y = y + (cx1 * 2);
            xx = x; // far left

            // print heading text for each column moving to the right after printing
            for (int j = 0; j <= ListView1.Columns.Count - 1; j++)
            {
                myg.DrawString(ListView1.Columns[j].Text, f, b, xx, y);
                xx = xx + (cols[j] + 5);
            }

            y = y + fontheight;
            e.Graphics.DrawLine(Pens.Black, x, y, e.MarginBounds.Width + e.MarginBounds.Left, y);
            y = y + cx1;
            // print lvi rows
            for (i = CurrRow; i <= iCount; i++)
            {
                // Stops two font heights above the bottom margin and leaves that space for the
                // page number line.
                if (y >= (e.MarginBounds.Top + e.MarginBounds.Height - (2 * fontheight)))
                {
                    break;
                }
                else
                {
                    li = ListView1.Items[i];
                    x = pd.DefaultPageSettings.Margins.Left; // margin left
                    for (int j = 0; j <= ListView1.Columns.Count - 1; j++)
                    {
                        // A missing subitem leaves the cell blank, but x still moves on so later
                        // columns stay aligned.
                        if (j < li.SubItems.Count) myg.DrawString(li.SubItems[j].Text, f, b, x, y);
                        x = x + (cols[j] + 5);
                    }
                    y = y + fontheight;
                    CurrRow = CurrRow + 1;
                }
            }

            // page number
            s = "Page " + curpagenum.ToString() + " of " + numpages.ToString();
            sz = myg.MeasureString(s, f);
            curpos = (int)Math.Round(sz.Width);
            // Right-aligns the page number 2 units inside the right margin, on the last text line
            // above the bottom margin.
            myg.DrawString(s, f, b, e.MarginBounds.Left + e.MarginBounds.Width - curpos - 2, e.MarginBounds.Top + e.MarginBounds.Height - fontheight);

            // With an empty list, iCount is -1, so the first page shows only the title and
            // headings, reads "Page 1 of 1" and ends the job.
            if (CurrRow > iCount)
            {
                // Resets everything so a new Print, PrintPreview or preview re-render starts from
                // the first row and counts again.
                numpages = 1;
                curpagenum = 1;
                CurrRow = 0;
                flFirstPage = true;
                flCountPages = true;
                e.HasMorePages = false;
            }
            else
            {
                // The next PrintPage call resumes at the first row that did not fit on this page.
                CurrRow = i;
                curpagenum = curpagenum + 1;
                e.HasMorePages = true;
            }
        }
    }
}
