Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Telerik.QuickStart
Imports Telerik.WebControls

Namespace AJAXExamplesVBNET.AJAX.Examples.ServiceManager.Quotes
''' <summary>
''' Page hosting RadAjaxServiceManager1 with a label and a button; it has no server-side handlers.
''' </summary>
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

    Protected label1 As System.Web.UI.WebControls.Label
    Protected button1 As System.Web.UI.WebControls.Button
    Protected RadAjaxServiceManager1 As Telerik.WebControls.RadAjaxServiceManager

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'put user code to initialize the page here
    End Sub

    Overrides Protected Sub OnInit(ByVal e As EventArgs)
        '
        ' CODEGEN: This call is required by the ASP.NET Web Form Designer.
        '
        InitializeComponent()
        ' InitializeComponent runs before the base OnInit, so any designer wiring is in place
        ' before Init handlers fire.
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
