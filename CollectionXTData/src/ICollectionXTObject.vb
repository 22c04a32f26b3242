''' <summary>
''' Interface for the CRUD methods.
''' </summary>
Public Interface ICollectionXTObject

    ''' <summary>
    ''' These members take no arguments, so each works on the object's own state.
    ''' </summary>
    Sub Create()

    Sub Update()

    Sub Delete()

End Interface
