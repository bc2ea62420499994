' Declares an empty My.Computer class whose only constructor does nothing.
Namespace My

    Friend Class Computer

        Public Sub New()
        End Sub

    End Class

End Namespace
