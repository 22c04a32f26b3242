''' <summary>
''' Interface for adding sync capabilities to CollectionXT.Data object local classes.
''' </summary>
Public Interface ISyncable

    ''' <summary>
    ''' Gets or sets the GUID of the object on the remote host.
    ''' </summary>
    ''' <value>
    ''' A <see cref="System.Guid"/>.
    ''' </value>
    Property RemoteGuid() As Guid

    ''' <summary>
    ''' Gets or sets a value that indicates whether the object has been modified locally
    '''  or remotely since the last successful synchronization.
    ''' </summary>
    Property IsDirty() As Boolean

    ''' <summary>
    ''' Gets or sets the last synchronization communication serial number that the object
    '''  was known to exist in.
    ''' </summary>
    Property USN() As Integer

End Interface
