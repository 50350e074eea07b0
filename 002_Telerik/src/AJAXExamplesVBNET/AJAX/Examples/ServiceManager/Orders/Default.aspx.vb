Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Imports Telerik.QuickStart
Imports Telerik.WebControls

Namespace AJAXExamplesVBNET.AJAX.Examples.ServiceManager.Orders
''' <summary>
''' The page's behaviour is declared in markup around RadAjaxServiceManager1; the code-behind only
''' declares the manager.
''' </summary>
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

    Protected RadAjaxServiceManager1 As Telerik.WebControls.RadAjaxServiceManager

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>

    Private Sub InitializeComponent()

        End Sub

End Class
End Namespace
