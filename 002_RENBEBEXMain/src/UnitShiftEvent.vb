''' <summary>
''' Callback signature that receives one clsUnitShift value and returns nothing.
''' </summary>
Public Delegate Sub UnitShiftEvent(ByVal UnitShift As clsUnitShift)
