Imports System.Drawing.Printing

Public Class PrintListTests

    <Fact>
    Public Sub A_list_view_prints_its_title_headings_and_rows_on_one_grown_page()
        Dim lv As New ListView With {.View = View.Details}
        lv.Columns.Add("Sel", 60)
        lv.Columns.Add("Title", 200)
        For i As Integer = 1 To 40
            lv.Items.Add(New ListViewItem({CStr(8000 + i), "Title " & i}))
        Next
        lv.Items(39).SubItems.RemoveAt(1) ' a row whose trailing cell is blank has fewer sub-items than columns
        Dim list As New PrintList.PrintList(lv, New PrinterSettings(), "Device titles")
        ' The private PrintDocument is taken so its output goes to a preview controller, which
        ' keeps each page as an image instead of sending it to a printer.
        Dim pd As PrintDocument = CType(GetType(PrintList.PrintList).GetField("_pd", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(list), PrintDocument)
        Dim preview As New PreviewPrintController
        pd.PrintController = preview
        list.Print()

        Dim pages() As PreviewPageInfo = preview.GetPreviewPageInfo()
        Assert.Single(pages)
        ' The page grows to fit every row on one sheet: 40 rows at 20 each plus 350 gives a height
        ' of 1150.
        Assert.Equal(40 * 20 + 350, pd.DefaultPageSettings.PaperSize.Height)
        Dim page As Bitmap = New Bitmap(pages(0).Image)
        Dim inked As Integer = 0
        ' Every second pixel in both directions is sampled and dark points are counted; more than
        ' 500 shows that text was drawn on the page.
        For y As Integer = 0 To page.Height - 1 Step 2
            For x As Integer = 0 To page.Width - 1 Step 2
                If page.GetPixel(x, y).GetBrightness() < 0.5 Then inked += 1
            Next
        Next
        Assert.True(inked > 500, "the page holds the printed rows")
    End Sub

End Class
