' Acts as a small mail viewer: a calendar picks a date, a grid lists that date's emails, and a
' pane shows one message body. Three helpers each open their own connection to the same Access
' file, run one query, and close it. LoadDataSource fills the grid. GetTopMailId picks one id for
' the date, and GetEmailBody fetches that id's body. Event handlers are attached in
' InitializeComponent, which OnInit calls before the base OnInit runs.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Telerik.QuickStart
Imports Telerik.WebControls

Imports System.Data.OleDb
Imports System.Threading

Namespace AJAXExamplesVBNET.AJAX.Examples.Manager.FirstLook
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.Page.IsPostBack Then
            ' On first load, the grid, the message pane and the calendar selection are all set to
            ' the same fixed date.
            Me.EmailGrid.DataSource = LoadDataSource(DateTime.Parse("2006-05-30"))
            Me.EmailGrid.DataBind()

            ' Both helpers read Rows(0), so the date must have at least one email or this line
            ' throws.
            Me.MessageBody.InnerHtml = GetEmailBody(GetTopMailId(DateTime.Parse("2006-05-30")))
            Me.Calendar1.SelectedDate = DateTime.Parse("2006-05-30")
        End If
    End Sub

    Public Function LoadDataSource(ByVal emailDate As DateTime) As DataView
        Dim mdbFile As String = MyBase.Server.MapPath("~/AJAX/Data/email.mdb")

        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mdbFile)
        myConnection.Open()

        ' The date is written as two-digit day, two-digit month and four-digit year, separated by
        ' slashes, and compared as text with the date column.
        Dim sqlCmd As String = String.Format("SELECT * FROM Email WHERE email.date = '{0}'", emailDate.ToString("dd/MM/yyyy"))

        Dim OleDACmd As OleDbDataAdapter = New OleDbDataAdapter(sqlCmd, myConnection)

        Dim dt As DataTable = New DataTable

        ' Fill loads the matching rows into a table that stays usable after the connection is
        ' closed.
        OleDACmd.Fill(dt)

        myConnection.Close()

        Return New DataView(dt)
    End Function

    Public Function GetEmailBody(ByVal id As Integer) As String

        Dim mdbFile As String = MyBase.Server.MapPath("~/AJAX/Data/email.mdb")

        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mdbFile)
        myConnection.Open()

        Dim sqlCmd As String = String.Format("SELECT body FROM Email WHERE id = {0}", id)

        Dim OleDACmd As OleDbDataAdapter = New OleDbDataAdapter(sqlCmd, myConnection)

        Dim dt As DataTable = New DataTable

        OleDACmd.Fill(dt)
        myConnection.Close()

        ' The single column is the body, and ToString turns a null body into an empty string.
        Return dt.Rows(0).Item(0).ToString

    End Function

    Public Function GetTopMailId(ByVal emailDate As DateTime) As Integer
        Dim mdbFile As String = MyBase.Server.MapPath("~/AJAX/Data/email.mdb")

        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mdbFile)
        myConnection.Open()

        ' There is no ORDER BY, so the id returned is whichever matching row the database yields
        ' first.
        Dim sqlCmd As String = String.Format("SELECT TOP 1 id FROM Email WHERE email.date = '{0}'", emailDate.ToString("dd/MM/yyyy"))

        Dim OleDACmd As OleDbDataAdapter = New OleDbDataAdapter(sqlCmd, myConnection)

        Dim dt As DataTable = New DataTable

        OleDACmd.Fill(dt)
        myConnection.Close()

        ' When no email matches the date, the table is empty and Rows(0) throws.
        Return CInt(dt.Rows(0).Item(0))
    End Function

    Overrides Protected Sub OnInit(ByVal e As EventArgs)
        '
        ' CODEGEN: This call is required by the ASP.NET Web Form Designer.
        '
        InitializeComponent()
        ' Handlers must be attached before the base OnInit, so they are in place before postback
        ' events are raised.
        MyBase.OnInit(e)
    End Sub

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()
        AddHandler Calendar1.SelectionChanged, AddressOf Me.Calendar1_SelectionChanged
        AddHandler Calendar1.DayRender, AddressOf Me.Calendar1_DayRender
        AddHandler EmailGrid.ItemCommand, AddressOf Me.EmailGrid_ItemCommand
    End Sub

    Private Sub Calendar1_DayRender(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DayRenderEventArgs)
        ' NotSet removes the calendar's default alignment from every day cell.
        e.Cell.HorizontalAlign = HorizontalAlign.NotSet
        If e.Day.Date = DateTime.Parse("2006-05-28") Or e.Day.Date = DateTime.Parse("2006-05-29") Or e.Day.Date = DateTime.Parse("2006-05-30") Then
            e.Cell.Attributes.Add("class", "CalendarDay")
        Else
            ' For days without mail, removing the cell's controls drops the selection link and
            ' leaves plain day-number text.
            e.Cell.Controls.Clear()
            e.Cell.Controls.Add(New LiteralControl(String.Format("<div>{0}</div>", e.Day.Date.Day)))
        End If
    End Sub

    Private Sub Calendar1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any other date returns early, so the grid and the message pane keep their previous
        ' contents.
        If Not Calendar1.SelectedDate.Date = DateTime.Parse("2006-05-28") _
           And Not Calendar1.SelectedDate.Date = DateTime.Parse("2006-05-29") _
           And Not Calendar1.SelectedDate.Date = DateTime.Parse("2006-05-30") Then

            Return
        End If

        Me.EmailGrid.DataSource = LoadDataSource(Calendar1.SelectedDate)
        Me.EmailGrid.DataBind()

        Me.MessageBody.InnerHtml = GetEmailBody(GetTopMailId(Calendar1.SelectedDate))
        ' The two-second pause comes after the grid and the body are already updated.
        Thread.Sleep(2000)
    End Sub

    Protected Calendar1 As System.Web.UI.WebControls.Calendar
    Protected MessageBody As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected RadAjaxManager1 As Telerik.WebControls.RadAjaxManager
    Protected LoadingPanel1 As Telerik.WebControls.AjaxLoadingPanel
    Protected EmailGrid As System.Web.UI.WebControls.DataGrid

    Private Sub EmailGrid_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs)
        ' CommandArgument carries the email id as text, and Integer.Parse throws if it is not
        ' numeric.
        MessageBody.InnerHtml = GetEmailBody(Integer.Parse(e.CommandArgument.ToString))
    End Sub

End Class
End Namespace
