Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Pelravia.UserControls

    ''' <summary>
    ''' Shows the page's messages in the label uxMessage of HelpDesk.master. Its text and display
    ''' style ride in ViewState, so a message stays shown on later postbacks until DisplayNone.
    ''' </summary>
    Public Class MessageBox

        Private Shared Function MessageLabel() As Label
            Return CType(CType(HttpContext.Current.Handler, Page).Master.FindControl("uxMessage"), Label)
        End Function

        Public Shared Sub Show(ByVal text As String)
            Dim message As Label = MessageLabel()
            message.Text = HttpUtility.HtmlEncode(text)
            message.Style("display") = "block"
        End Sub

        Public Shared Sub DisplayNone()
            MessageLabel().Style("display") = "none"
        End Sub

    End Class

End Namespace
