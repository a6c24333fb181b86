''' <summary>
''' Screens a view model can move to. The values are the tab positions the receivers use:
''' frmEspesor1 is the order's shapes and thickness tab (MainWorkFlow 1, as SaltaPantallaFormas
''' sets it) and frmListaPedidos the main window's placed-orders tab (index 2 of MainTab).
''' </summary>
Public Enum WorkItemName
    frmEspesor1 = 1
    frmListaPedidos = 2
End Enum
