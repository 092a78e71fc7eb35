' Extends the barcode form contract with one handler that receives a resident taken from a
' barcode.
Imports RENBEBEX.Classes

Public Interface IBarcodeFormResident : Inherits RENBEBEX.Classes.Barcode.IBarcodeForm
#Region " Subs/Functions "
    Sub HandleResidentBarcode(ByVal Resident As clsResident)
#End Region
End Interface
