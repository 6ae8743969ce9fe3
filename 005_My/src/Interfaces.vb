''' <summary>
''' Declares a storage factory, a refresh contract, and storage with availability check, client
''' access and close.
''' </summary>
Friend Interface IStorageFactory
    Function CreateStorage() As IStorage
End Interface

Friend Interface IRefreshable
    Sub Refresh()
End Interface

Friend Interface IStorage
    Function IsAvailable() As Boolean
    Function GetClient() As Object
    Sub Close()
End Interface
