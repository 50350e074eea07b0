Imports System.Data
Imports Telerik.WebControls
Imports Telerik.QuickStart
Imports System.Web.UI.WebControls


Namespace AJAXExamplesVBNET.AJAX.Examples.LoadingPanel.Transparency


    Partial Class DefaultVB
        Inherits XhtmlPage


        Protected WithEvents Button1 As Button
        ''' <summary>
        ''' Not kept between requests; Page_Load or Datagrid_SortCommand must set it before
        ''' CreateDataSource runs, or the rows come back unsorted.
        ''' </summary>
        Private SortExpression As String

        Function CreateDataSource() As ICollection
            Dim dt As New DataTable()
            Dim dr As DataRow

            ' define the table columns
            dt.Columns.Add(New DataColumn("IntegerValue", GetType(Int32)))
            dt.Columns.Add(New DataColumn("StringValue", GetType(String)))
            dt.Columns.Add(New DataColumn("CurrencyValue", GetType(Double)))

            ' populate the table with sample values
            Dim I As Integer
            Dim rndNumber As New Random
            For I = 0 To 4
                dr = dt.NewRow
                dr(0) = I
                dr(1) = "Item " & I.ToString()
                ' Next(1, 15) returns 1 to 14, so CurrencyValue ranges from 1.23 to 17.22 and
                ' changes on every rebind.
                dr(2) = 1.23 * rndNumber.Next(1, 15)
                dt.Rows.Add(dr)
            Next

            ' create a DataView from the DataTable
            Dim dv As New DataView(dt)

            ' sort the data  
            If Not (SortExpression = String.Empty) And Not (SortExpression Is Nothing) Then
                ' The direction is appended to the column, e.g. "IntegerValue" + " DESC" gives
                ' "IntegerValue DESC". On the first sort the direction is empty, so the default
                ' ascending order applies.
                dv.Sort = SortExpression + SortDirection
                ' Swapping after each sort makes the next sort reverse the order, whichever column
                ' is clicked.
                Me.SwapSortDirection()
            End If

            Return dv
        End Function


        Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            If Not Me.IsPostBack Then

                'Set the default sort column and order
                If SortExpression = "" Or SortExpression Is Nothing Then
                    SortExpression = "IntegerValue"
                End If

                'Populate the DataGrid by calling the DataBind function
                Datagrid1.DataSource = CreateDataSource()
                Datagrid1.DataBind()
            End If

        End Sub


        Private Sub Datagrid_SortCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles Datagrid1.SortCommand
            Dim MyDataGrid As DataGrid = CType(source, DataGrid)

            ' Get the SortExpression of the column to be sorted
            SortExpression = e.SortExpression

            ' Repopulate the DataGrid by calling the DataBind function
            ' The CreateDataSource function sorts the DataView
            MyDataGrid.DataSource = CreateDataSource()
            MyDataGrid.DataBind()
        End Sub

        ''' <summary>
        ''' Kept in ViewState so the direction survives postbacks. It is empty until the first sort
        ''' and otherwise holds " ASC" or " DESC" with a leading space.
        ''' </summary>
        Private Property SortDirection() As String
            Get
                If Not Me.ViewState("SortDirection") Is Nothing Then
                    Return CType(Me.ViewState("SortDirection"), String)
                Else
                    Return String.Empty
                End If
            End Get
            Set(ByVal value As String)
                Me.ViewState("SortDirection") = value
            End Set
        End Property

        Private Sub SwapSortDirection()
            If SortDirection = String.Empty Or SortDirection = " ASC" Then
                SortDirection = " DESC"
            Else
                SortDirection = " ASC"
            End If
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

        Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
            ' Text that the range validator refuses, or that is empty, leaves both panels as they were.
            Dim transparency As Integer
            If Not Me.IsValid OrElse Not System.Int32.TryParse(Me.TextBox1.Text, transparency) Then Return
            ' Both loading panels get the same transparency value.
            Me.LoadingPanel1.Transparency = transparency
            Me.LoadingPanel2.Transparency = transparency
        End Sub
    End Class

End Namespace
