Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Telerik.QuickStart
Imports Telerik.WebControls
Namespace AJAXExamplesVBNET.AJAX.Examples.Manager.ClientEvents
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

    Protected txtBody As System.Web.UI.WebControls.TextBox
    Protected statusLabel As System.Web.UI.WebControls.Label
    Protected RadAjaxManager1 As Telerik.WebControls.RadAjaxManager

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'put user code to initialize the page here
    End Sub

    Protected WithEvents saveDraft As Button

    Private Sub saveDraft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles saveDraft.Click
        ' The draft lives only in session state under "text_body", so it is lost when the session
        ' ends.
        Session("text_body") = txtBody.Text

        ' Time is formatted with the server's culture.
        statusLabel.Text = "Draft has been saved at: " + DateTime.Now.ToLongTimeString()

        ' Holds the response one second after saving, so the client-side status is visible.
        System.Threading.Thread.Sleep(1000)
    End Sub

    Overrides Protected Sub OnInit(ByVal e As EventArgs)
        '
        ' CODEGEN: This call is required by the ASP.NET Web Form Designer.
        '
        InitializeComponent()
        MyBase.OnInit(e)
    End Sub

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()

    End Sub

End Class
End Namespace
