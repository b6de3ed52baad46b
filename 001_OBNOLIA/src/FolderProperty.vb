''' <summary>
''' Bundles three Long totals (size, file count and folder count) into one value.
''' </summary>
Public Structure FolderProperty
    Dim Size As Long
    Dim FileCount As Long
    Dim FolderCount As Long
End Structure
