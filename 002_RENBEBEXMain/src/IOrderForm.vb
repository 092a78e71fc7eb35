''' <summary>
''' When Change Resident is used from a form implementing this interface, the resident search
''' continues to "Order".
''' </summary>
Public Interface IOrderForm

    Sub SetOrderData(Order As clsOrderLegacy)

End Interface

Public Interface IOrderFormPreNavigate : Inherits IOrderForm

    'Called after clinical staff selects Order > => from the order summary page.  
    'Called BEFORE call to SetOrderData().
    Sub PreNavigate

End Interface
