/*
 * Declares one method that something calls to hand over barcode text.
 */
namespace RENBEBEX.Classes.Barcode
{
    public interface IBarcodeHandler
    {
        void HandleBarcode(string BarcodeText);
    }
}
