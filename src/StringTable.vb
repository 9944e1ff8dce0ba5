''' <summary>
''' Stand-in for the program's hidden string table. The real texts are kept from the reader and
''' are not in this repository, so none is decoded or guessed here: every id comes back as its
''' placeholder, e.g. GetText(277984783) returns "{277984783}". Captions and messages show these
''' placeholders, and what rests on the hidden texts (site names, URLs, settings keys) stays inert.
''' </summary>
Public Class StringTable
    Public Shared Function GetText(id As Integer) As String
        Return "{" & id & "}"
    End Function
End Class
