Namespace My.Resources

    ''' <summary>
    ''' The project's string resources (its .resx is not in this repository): their texts were lost with it
    ''' and stay empty.
    ''' </summary>
    Friend NotInheritable Class Resource
        Friend Shared ReadOnly Property TxtPredeterminado As String = ""
    End Class

End Namespace
