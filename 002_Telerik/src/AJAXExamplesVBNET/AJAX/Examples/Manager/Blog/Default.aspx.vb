' Shows blog posts for the day picked in a calendar. The post table is loaded once per session and
' cached under a key built from the page path. On first load and on each date change, ShowBlogPost
' filters that table by the selected date and binds the result to the list. DayRender marks the
' days that have posts and strips the selection link from every other day.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Telerik.QuickStart
Imports Telerik.WebControls
Imports Telerik.QuickStart.ExamplesVB.Ajax
Imports System.Data


Namespace AJAXExamplesVBNET.AJAX.Examples.Manager.Blog
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

    Protected DataList1 As System.Web.UI.WebControls.DataList
    Protected RadAjaxManager1 As Telerik.WebControls.RadAjaxManager
    Protected Image1 As System.Web.UI.WebControls.Image
    Protected LoadingPanel1 As Telerik.WebControls.AjaxLoadingPanel

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Page.IsPostBack Then
            ' The fixed starting date is one of the three days highlighted in DayRender, so the
            ' first render shows a post.
            Calendar1.SelectedDate = DateTime.Parse("2006/05/24")
            ShowBlogPost()
        End If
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


    Protected WithEvents Calendar1 As System.Web.UI.WebControls.Calendar

    Private Sub Calendar1_DayRender(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DayRenderEventArgs) Handles Calendar1.DayRender
        ' Only these three days keep their selectable link and get the CalendarDay style.
        If e.Day.Date = DateTime.Parse("2006-05-24") Or e.Day.Date = DateTime.Parse("2006-05-27") Or e.Day.Date = DateTime.Parse("2006-05-29") Then
            e.Cell.Attributes.Add("class", "CalendarDay")
        Else
            ' Clearing the cell removes the day's postback link, so the day number shows as plain
            ' text and cannot be picked.
            e.Cell.Controls.Clear()
            e.Cell.Controls.Add(New LiteralControl(String.Format("<div>{0}</div>", e.Day.Date.Day)))
        End If
    End Sub
    Private ReadOnly Property DataSource() As DataTable
        Get
            ' The key combines the page path and "Blog", so other pages using the same session do
            ' not share this cache entry.
            If Session(Request.CurrentExecutionFilePath + "Blog") Is Nothing Then
                Session(Request.CurrentExecutionFilePath + "Blog") = DataSourceHelper.GetDataTable("SELECT * FROM BlogPosts", "~/Ajax/Data/BlogPosts.mdb")
            End If

            Return CType(Session(Request.CurrentExecutionFilePath + "Blog"), DataTable)
        End Get
    End Property

    Private Sub Calendar1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Calendar1.SelectionChanged
        ' The response is held back for two seconds before the list is rebound.
        System.Threading.Thread.Sleep(2000)
        Call ShowBlogPost()
    End Sub
    Private Sub ShowBlogPost()
        Dim dv As DataView = New DataView(Me.DataSource)
        ' PublishDate is matched against the date text in year-month-day form with dashes.
        dv.RowFilter = String.Format("PublishDate = '{0}'", Calendar1.SelectedDate.ToString("yyyy-MM-dd"))

        ' When no row matches, the list is not rebound and keeps showing whatever it last
        ' displayed.
        If dv.Count > 0 Then
            DataList1.DataSource = dv
            DataList1.DataBind()
        End If
    End Sub
End Class
End Namespace
