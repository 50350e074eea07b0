Imports Telerik.WebControls
Imports Telerik.QuickStart
Imports System.Web.UI.WebControls

Namespace AJAXExamplesVBNET.AJAX.Examples.LoadingPanel.LoadingImages
Partial Class DefaultVB
    Inherits XhtmlPage

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These are names of client-side functions that run when an AJAX request is sent and when
        ' its response arrives. They are set on every load.
        Me.RadAjaxManager1.ClientEvents.OnRequestSent = "DisableControls"
        Me.RadAjaxManager1.ClientEvents.OnResponseReceived = "EnableControls"
    End Sub


#Region " Web Form Designer Generated Code "

    'This call is required by the ASP.NET Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub


    Protected Overrides Sub OnInit(ByVal e As EventArgs)
        'CODEGEN: This method call is required by the ASP.NET Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
        MyBase.OnInit(e)
    End Sub


#End Region

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Holding the request for three seconds keeps the loading panel visible long enough to
        ' see.
        System.Threading.Thread.Sleep(3000)
    End Sub

    Private Sub rbLoadingImagesChooser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLoadingImagesChooser.SelectedIndexChanged
        Dim currentUpdatedControl As Telerik.WebControls.AjaxUpdatedControl = Me.RadAjaxManager1.AjaxSettings(0).UpdatedControls(0)
        ' Only the first updated control of the first AJAX setting is switched. The item's Value
        ' must be the ID of a loading panel on this page.
        currentUpdatedControl.LoadingPanelID = FindControl(rbLoadingImagesChooser.SelectedItem.Value).ClientID
    End Sub
End Class
End Namespace
