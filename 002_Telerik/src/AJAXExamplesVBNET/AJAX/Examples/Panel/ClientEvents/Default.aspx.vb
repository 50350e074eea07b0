Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Telerik.QuickStart
Imports Telerik.WebControls
Imports System.Threading

Namespace AJAXExamplesVBNET.AJAX.Examples.Panel.ClientEvents
''' <summary>
''' Order form that returns a generated order ID after a delay.
''' </summary>
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

    Protected Label1 As System.Web.UI.WebControls.Label
    Protected CheckBox1 As System.Web.UI.WebControls.CheckBox
    Protected StatusLabel As System.Web.UI.WebControls.Label
    Protected ConfirmationLabel As System.Web.UI.WebControls.Label
    Protected RadAjaxPanel1 As Telerik.WebControls.RadAjaxPanel

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'put user code to initialize the page here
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

    Protected WithEvents Image3 As System.Web.UI.WebControls.Image
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button
    Protected WithEvents LoadingPanel1 As Telerik.WebControls.AjaxLoadingPanel

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Simulating a long service call
        Thread.Sleep(2000)

        ' Generates a random order ID
        Dim r As New Random()
        ' The seed is the clock's tick count, and Next() returns a non-negative Int32.
        Dim output As String = String.Format("Your ORDERID is {0}.", r.Next())

        If CheckBox1.Checked Then
            ' This is markup, and the label renders it as a line break.
            output += "<br />Invoice will be sent to your billing address."
        End If

        ConfirmationLabel.Text = output
    End Sub
End Class
End Namespace
