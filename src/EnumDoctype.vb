''' <summary>
''' Codes three document types from 1, so an unset 0 matches none.
''' </summary>
Public Enum EnumDoctype
    lt = 1
    tp = 2
    bewegungen = 3
End Enum
