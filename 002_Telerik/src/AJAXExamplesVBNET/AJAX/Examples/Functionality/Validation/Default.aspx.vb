Imports Telerik.QuickStart
Imports System.Web.UI.WebControls

Namespace AJAXExamplesVBNET.AJAX.Examples.Functionality.Validation
Partial Class DefaultVB
    Inherits XhtmlPage

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs before the click handlers, so results from an earlier submit are cleared and
        ' RegisterButton_Click can refill the labels.
        InitControls()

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

    Private Sub InitControls()
        Label3.Text = String.Empty
        Label4.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Index 0 turns the browser-side checks on and index 1 turns them off. Any other index leaves
    ''' them as they are. The validators themselves stay enabled.
    ''' </summary>
    Private Sub RadioButtonList1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonList1.SelectedIndexChanged
        ' Get the index of the selected item.
        Dim index As Integer = RadioButtonList1.SelectedIndex

        ' Determine if validation is enabled.
        If index = 0 Then
            ' Enable validation.
            For Each bv As BaseValidator In Validators
                bv.EnableClientScript = True
            Next

        ElseIf index = 1 Then
            ' Disable validation.
            For Each bv As BaseValidator In Validators
                bv.EnableClientScript = False
            Next
        End If
    End Sub


    Private Sub RegisterButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegisterButton.Click
        ' Statement is valid only when all validators are valid.
        If Page.IsValid Then
            Label3.Text = "Name Registered: "
            Label4.Text = tbFirstName.Text & " " & tbLastName.Text
        Else
            Label3.Text = "Account not registered! Validation error."
        End If
    End Sub
End Class
End Namespace
