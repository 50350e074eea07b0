Imports Telerik.WebControls
Imports Telerik.QuickStart
Imports System.Web.UI.WebControls

Namespace AJAXExamplesVBNET.AJAX.Examples.Functionality.ShowingWebControls
Partial Class DefaultVB
    Inherits XhtmlPage


    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Private Sub AjaxRadioButtonList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjaxRadioButtonList.SelectedIndexChanged
        ' Get the index of the selected item.
        Dim index As Integer = AjaxRadioButtonList.SelectedIndex

        ' After each branch at most one of the three inputs is visible. Any other index, including
        ' -1 when nothing is selected, hides all three.
        If index = 0 Then
            ' Show button
            Button1.Visible = True
            ' Hide checkbox list
            CheckBoxList1.Visible = False
            ' Hide dropdown
            ddlCountry.Visible = False
        ElseIf index = 1 Then
            ' Show checkbox list
            CheckBoxList1.Visible = True
            ' Hide button
            Button1.Visible = False
            ' Hide dropdown
            ddlCountry.Visible = False
        ElseIf index = 2 Then
            ' Show dropdown
            ddlCountry.Visible = True
            ' Hide checkbox list
            CheckBoxList1.Visible = False
            ' Hide button
            Button1.Visible = False
        Else
            ' Hide button
            Button1.Visible = False
            ' Hide checkbox list
            CheckBoxList1.Visible = False
            ' Hide dropdown
            ddlCountry.Visible = False
        End If
        ' Must run after the visibility changes because the label reads which input is now shown.
        ' When Button1 or nothing is shown, the label ends empty.
        UpdateLabel()
    End Sub

    Private Sub UpdateLabel()
        Label1.Text = String.Empty

        ' The dropdown is checked before the checkbox list, but the branches above never show
        ' both.
        If ddlCountry.Visible Then
            ' Show combobox selected item.
            Label1.Text = ddlCountry.SelectedItem.Value
        ElseIf CheckBoxList1.Visible Then
            ' Show checked checkbox selected items.
            Label1.Text = String.Empty
            Dim checked As ListItem
            For Each checked In CheckBoxList1.Items
                If checked.Selected Then
                    ' Each checked item is followed by a space, e.g. "A B " with a trailing space.
                    Label1.Text += checked.Text & " "
                End If
            Next checked
        End If
    End Sub

    Private Sub ddlCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlCountry.SelectedIndexChanged
        UpdateLabel()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Label1.Text = "Submitted."
    End Sub

    ''' <summary>
    ''' Same loop as in UpdateLabel. Change both together.
    ''' </summary>
    Private Sub CheckBoxList1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxList1.SelectedIndexChanged
        ' select checkboxes
        Label1.Text = String.Empty
        Dim checked As ListItem
        For Each checked In CheckBoxList1.Items
            If checked.Selected Then
                Label1.Text += checked.Text & " "
            End If
        Next checked
    End Sub
End Class
End Namespace
