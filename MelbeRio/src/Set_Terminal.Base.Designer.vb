Partial Class Set_Terminal
    Inherits SubForm

End Class
