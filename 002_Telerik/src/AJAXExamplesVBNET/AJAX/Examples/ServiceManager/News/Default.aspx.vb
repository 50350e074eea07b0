' Declares a page class that adds nothing to its XhtmlPage base class.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Telerik.QuickStart
Imports Telerik.WebControls
Namespace AJAXExamplesVBNET.AJAX.Examples.ServiceManager.News
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

End Class
End Namespace
