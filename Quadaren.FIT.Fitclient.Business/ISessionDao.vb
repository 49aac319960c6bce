''' <summary>
''' One unit of work against the store. Changes are kept only when Commit runs before Dispose.
''' </summary>
Public Interface ISessionDao
    Inherits IDisposable

    Sub Commit()
End Interface
