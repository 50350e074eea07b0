' Answers an AJAX request raised from client script by looking up a description by name and
' putting it in a label. The request argument is used as the name. GetDescription runs a
' parameterized query against a local Access database and returns the single value found.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Telerik.QuickStart
Imports Telerik.WebControls
Imports System.Data.OleDb

Namespace AJAXExamplesVBNET.AJAX.Examples.Manager.ClientSideAPI
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

    Protected WithEvents RadAjaxManager1 As Telerik.WebControls.RadAjaxManager
    Protected lblDescription As System.Web.UI.WebControls.Label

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

    ''' <summary>
    ''' e.Argument is the string sent with the client-side request, and it is used directly as the
    ''' lookup key.
    ''' </summary>
    Private Sub RadAjaxManager1_AsyncRequest(ByVal sender As Object, ByVal e As Telerik.WebControls.AjaxRequestEventArgs) Handles RadAjaxManager1.AjaxRequest
        Dim description As String = GetDescription(e.Argument)
        lblDescription.Text = description
    End Sub

    Private Function GetDescription(ByVal name As String) As String
        Dim myConnection As OleDbConnection
        Dim description As String
        Dim mdbFile As String = Me.Server.MapPath("~/AJAX/data/descriptions.mdb")

        ' The Jet OLE DB provider opens the .mdb file at the physical path resolved from the
        ' virtual path.
        myConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mdbFile)
        myConnection.Open()

        description = String.Empty
        Try
            ' OleDb binds parameters by position to each "?", so the name given in AddWithValue
            ' has no effect on matching.
            Dim command As OleDbCommand = New OleDbCommand("SELECT description FROM descriptions WHERE name=?", myConnection)
            If name Is Nothing Then
                ' A missing argument becomes an empty string, so a value is always bound to the
                ' placeholder.
                name = String.Empty
            End If
            command.Parameters.AddWithValue("@name", name)
            description = CStr(command.ExecuteScalar())
        Finally
            ' The Finally block closes the connection even when the query throws.
            myConnection.Close()
        End Try

        Return description
    End Function

End Class
End Namespace
