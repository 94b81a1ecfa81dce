Namespace Pelravia.Bank

    Public Class SessionHelper

        ' The name of the branch database's connection string in web.config.
        Public Shared ReadOnly Property BranchConnectionStringName() As String
            Get
                Return "BranchDB"
            End Get
        End Property

    End Class

End Namespace
