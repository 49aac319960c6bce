''' <summary>
''' Hands out the IWordDao that Repository.WordFactory makes available to the business layer.
''' </summary>
Public Interface IWordFactory
    ReadOnly Property Word() As IWordDao
End Interface
