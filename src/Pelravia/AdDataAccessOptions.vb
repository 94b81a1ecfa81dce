Namespace Pelravia

    ' Options for a data-access call. The page creates one and sets nothing on it.
    Public Class AdDataAccessOptions
    End Class

End Namespace
