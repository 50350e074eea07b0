Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Telerik.QuickStart

Namespace AJAXExamplesVBNET.AJAX.Examples.Overview
''' <summary>
''' Page with no server logic of its own.
''' </summary>
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'put user code to initialize the page here
    End Sub

    Overrides Protected Sub OnInit(ByVal e As EventArgs)
        '
        ' CODEGEN: This call is required by the ASP.NET Web Form Designer.
        '
        InitializeComponent()
        ' InitializeComponent runs before the base OnInit.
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
