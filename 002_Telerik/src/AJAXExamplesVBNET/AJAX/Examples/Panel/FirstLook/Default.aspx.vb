Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Telerik.QuickStart
Imports Telerik.WebControls


Namespace AJAXExamplesVBNET.AJAX.Examples.Panel.FirstLook
Public Class DefaultVB
    Inherits Telerik.QuickStart.XhtmlPage

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Grids are bound here only on first load; on later postbacks they are rebound only by the
        ' sort handler.
        If Not IsPostBack Then

            ' Make certain that a default field is
            ' sorted in both datagrids

            If (SortExpression = "") Or (SortExpression Is Nothing) Then
                ' SortExpression is a plain field, so it is Nothing again on every request; this
                ' default applies only on first load.
                SortExpression = "IntegerValue"
            End If

            ' Each call builds new random amounts and toggles the sort direction. Datagrid1 gets
            ' "IntegerValue" (ascending), then Datagrid2 gets "IntegerValue DESC".
            Datagrid1.DataSource = CreateDataSource()
            Datagrid2.DataSource = CreateDataSource()

            Datagrid1.DataBind()
            Datagrid2.DataBind()
        End If
    End Sub

    Protected WithEvents Datagrid1 As DataGrid
    Protected WithEvents Datagrid2 As DataGrid
    Protected Calendar1 As System.Web.UI.WebControls.Calendar
    Protected RadAjaxPanel1 As Telerik.WebControls.RadAjaxPanel
    Protected Calendar2 As System.Web.UI.WebControls.Calendar
    Protected Radajaxpanel2 As Telerik.WebControls.RadAjaxPanel

   
    Function CreateDataSource() As System.Collections.ICollection
        ' Create sample data for the DataGrid control.
        Dim dtSource As New DataTable
            Dim drNew As DataRow
            Dim dvSource As DataView
            Dim i As Integer

            Dim r As New Random

        ' Define the columns of the table.
        dtSource.Columns.Add(New DataColumn("IntegerValue", GetType(Int32)))
        dtSource.Columns.Add(New DataColumn("StringValue", GetType(String)))
        dtSource.Columns.Add(New DataColumn("CurrencyValue", GetType(Double)))

        ' Populate the table with sample values.
        For i = 0 To 4
            drNew = dtSource.NewRow()
            drNew(0) = i
            drNew(1) = "Item " & i.ToString()
            ' r.Next(1, 15) yields 1 to 14, so amounts range from 1.23 to 17.22.
            drNew(2) = 1.23 * r.Next(1, 15)

            dtSource.Rows.Add(drNew)
        Next i

        ' Create a DataView from the DataTable.
        dvSource = _
           New DataView(dtSource)

            ' Sort the DataView before binding to the DataGrid.
            If SortExpression <> String.Empty And SortExpression IsNot Nothing Then
                ' The direction carries its own leading space, so "IntegerValue" + " DESC" gives
                ' "IntegerValue DESC".
                dvSource.Sort = SortExpression + SortDirection
                ' The direction is shared by both grids and all columns, so each sort reverses
                ' whatever the previous sort used.
                SwapSortDirection()
            End If

        Return dvSource
        End Function

        'Add code to sort the DataGrid.
        Private Sub Datagrid_SortCommand(ByVal source As Object, _
           ByVal e As DataGridSortCommandEventArgs) _
           Handles Datagrid1.SortCommand, Datagrid2.SortCommand

            ' Get a reference to the DataGrid instance that raised the event.
            Dim dgSender As DataGrid
            dgSender = CType(source, DataGrid)

            ' Sort by the argument passed to the CommandField property in
            ' the HyperLinkColumn control.
            SortExpression = e.SortExpression

            ' The data is rebuilt, so the currency values change on every sort.
            dgSender.DataSource = CreateDataSource()
            dgSender.DataBind()
        End Sub

        'Define the SortDirection property.
        Private Property SortDirection() As String
            Get
                ' Kept in ViewState so it survives postbacks; it is empty before the first sort.
                If (Me.ViewState("SortDirection") IsNot Nothing) Then
                    Return CStr(Me.ViewState("SortDirection"))
                Else
                    Return String.Empty
                End If
            End Get
            Set(ByVal value As String)
                Me.ViewState("SortDirection") = value
            End Set
        End Property

        ' This method toggles the sort direction for when
        ' the user clicks on a column header.
        Private Sub SwapSortDirection()
            ' An empty direction counts as ascending, so the first swap yields " DESC".
            If SortDirection = String.Empty Or SortDirection = " ASC" Then
                SortDirection = " DESC"
            Else
                SortDirection = " ASC"
            End If
        End Sub

        ' Stores the next column to be sorted.
        Private SortExpression As String
        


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

End Class
End Namespace
