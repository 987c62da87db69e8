// Stand-in for the third-party VR.PrintPreview library, which cannot be had here:
// its EnhancedPrintPreviewDialog is used by PrintList only as a plain print preview dialog.
namespace VR.PrintPreview
{
    public class EnhancedPrintPreviewDialog : System.Windows.Forms.PrintPreviewDialog
    {
    }
}
