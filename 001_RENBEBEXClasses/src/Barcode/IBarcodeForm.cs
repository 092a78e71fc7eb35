namespace RENBEBEX.Classes.Barcode
{
    /// <summary>
    /// Marks a form that takes scans while it is current.
    /// </summary>
    public interface IBarcodeForm
    {
    }
}
