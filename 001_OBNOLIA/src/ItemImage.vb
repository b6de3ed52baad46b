''' <summary>
''' Names three item images (closed folder, opened folder and file), numbered from zero upward.
''' </summary>
Public Enum ItemImage
    ClosedFolder
    OpenedFolder
    File
End Enum
