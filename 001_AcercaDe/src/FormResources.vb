Namespace FormResources

    ''' <summary>
    ''' Lookup of the form's hidden texts. Its values are not in this repository: every id answers
    ''' the empty text.
    ''' </summary>
    Friend NotInheritable Class StringTable
        Public Shared Function GetString(id As Integer) As String
            Return String.Empty
        End Function
    End Class

End Namespace
