''' <summary>
''' Members take no arguments and return nothing, so each implementer works on its own state.
''' </summary>
Public Interface ICollectionXTObject
    Sub Create()
    Sub Update()
    Sub Delete()
End Interface
