''' <summary>
''' Subclass of Exception that adds no members of its own, so it behaves like Exception but can be
''' caught by its own type.
''' </summary>
Class CustomException
    Inherits Exception

End Class
