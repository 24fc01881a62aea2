''' <summary>
''' Groups three string fields, Top, Middle and Bottom, into one value-type record.
''' </summary>
Public Structure TrendScale
    Dim Top As String
    Dim Middle As String
    Dim Bottom As String
End Structure
