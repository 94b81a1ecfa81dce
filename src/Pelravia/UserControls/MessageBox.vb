Namespace Pelravia.UserControls

    ' Shows a message to the user as a browser alert on the page that the current request returns.
    Public Class MessageBox

        Public Enum eMessageType
            Information
            Warning
        End Enum

        Public Shared Sub Show(ByVal message As String)
            Show(message, eMessageType.Information)
        End Sub

        Public Shared Sub Show(ByVal message As String, ByVal messageType As eMessageType)
            Dim page As Page = CType(HttpContext.Current.Handler, Page)
            If messageType = eMessageType.Warning Then
                message = "Warning: " & message
            End If
            page.ClientScript.RegisterStartupScript(GetType(MessageBox), "MessageBox", "alert(" & HttpUtility.JavaScriptStringEncode(message, True) & ");", True)
        End Sub

    End Class

End Namespace
