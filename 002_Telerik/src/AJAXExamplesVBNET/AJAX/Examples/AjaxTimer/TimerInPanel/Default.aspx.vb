' Builds a four-row table of sectors with random values and binds it to the grid on first load and
' on every RadAjaxTimer1 tick. Each row's image then reflects the sign of its third column.
Imports System.Web.UI.WebControls
Imports Telerik.WebControls

Namespace AJAXExamplesVBNET.AJAX.Examples.AjaxTimer.TimerInPanel
	Public Class DefaultVB
		Inherits Telerik.QuickStart.XhtmlPage

#Region " Web Form Designer Generated Code "

		'This call is required by the Web Form Designer.
		Private Sub InitializeComponent()

		End Sub
		Protected RadAjaxPanel1 As RadAjaxPanel
		Protected Image2 As Image
		Protected AjaxLoadingPanel2 As AjaxLoadingPanel
		Protected AjaxLoadingPanel1 As AjaxLoadingPanel
		Protected DataGrid1 As DataGrid

		Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
			'Put user code to initialize the page here
			If (Not Page.IsPostBack) Then
				' Postbacks skip this, so later refreshes come from RadAjaxTimer1_Tick.
				LoadData1()
			End If
		End Sub

		Private Sub LoadData1()
			Dim dt As New DataTable()

			dt.Columns.Add("1", GetType(String))
			dt.Columns.Add("2", GetType(Double))
			dt.Columns.Add("3", GetType(Double))

			Dim randomNumber As New Random()

			' Next excludes its upper bound, so Composite's third column spans -0.5 to 4.99 and
			' the other rows span -0.5 to 0.49.
			dt.Rows.Add(New Object() {"Composite", randomNumber.[Next](7000, 8000), randomNumber.[Next](-50, 500) / 100.0})
			dt.Rows.Add(New Object() {"Energy", randomNumber.[Next](8000, 9000), randomNumber.[Next](-50, 50) / 100.0})
			dt.Rows.Add(New Object() {"Financial", randomNumber.[Next](7000, 8000), randomNumber.[Next](-50, 50) / 100.0})
			dt.Rows.Add(New Object() {"Health care", randomNumber.[Next](5000, 6000), randomNumber.[Next](-50, 50) / 100.0})

			DataGrid1.DataSource = dt
			DataGrid1.DataBind()

			Dim img As Image
			Dim num As Double
			For Each item As DataGridItem In DataGrid1.Items
				img = CType(item.FindControl("Image1"), Image)

				' ItemIndex lines up with dt's row order because the grid was just bound to dt.
				num = CType(dt.Rows(item.ItemIndex)("3"), Double)
				' Zero is not above zero, so a value of 0.0 gets image2.jpg.
				If (num > 0) Then
					img.ImageUrl = "image1.jpg"
				Else
					img.ImageUrl = "image2.jpg"
				End If
			Next
		End Sub

		Protected Overrides Sub OnInit(ByVal e As EventArgs)
			'
			'CODEGEN: This method call is required by the Web Form Designer
			'Do not modify it using the code editor.
			'
			InitializeComponent()
			MyBase.OnInit(e)
		End Sub
#End Region

		Private Sub RadAjaxTimer1_Tick(ByVal sender As Object, ByVal e As TickEventArgs) Handles RadAjaxTimer1.Tick
			' Each tick rebuilds the table with new random values and rebinds the grid.
			LoadData1()
		End Sub

		Protected WithEvents RadAjaxTimer1 As RadAjaxTimer
	End Class
End Namespace
