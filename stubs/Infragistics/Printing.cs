// Stands in for Infragistics.Win.Printing.UltraPrintDocument (Infragistics' print document), a
// PrintDocument whose printer settings the product reads.
using System.Drawing.Printing;

namespace Infragistics.Win.Printing
{
    public class UltraPrintDocument : PrintDocument
    {
        public UltraPrintDocument() { }
        public UltraPrintDocument(System.ComponentModel.IContainer container) { container?.Add(this); }
    }
}
