' Runs a select query against an Access database through the Jet OLE DB provider and returns the
' rows as a disconnected DataTable. One overload uses the shared connection string; the other
' builds one from a virtual path supplied by the caller. Both open the connection only to fill the
' table and close it afterward.
Imports System.Data.OleDb

Namespace QuickStart.ExamplesVB.Ajax
    Public Class DataSourceHelper

        ''' <summary>
        ''' This runs once, when the class is first used, and reads HttpContext.Current, so that
        ''' first use must happen during a web request.
        ''' </summary>
        Public Shared connectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & System.Web.HttpContext.Current.Server.MapPath("~/Ajax/Data/Nwind.mdb")

        Public Shared Function GetDataTable(ByVal query As String) As DataTable
            Dim adapter As OleDbDataAdapter
            Dim connection As OleDbConnection = New OleDbConnection(connectionString)
            adapter = New OleDbDataAdapter
            adapter.SelectCommand = New OleDbCommand(query, connection)
            Dim table As DataTable = New DataTable
            connection.Open()
            Try
                ' The Finally block closes the connection even if Fill throws, and the filled
                ' table stays usable after closing.
                adapter.Fill(table)
            Finally
                connection.Close()
            End Try
            Return table
        End Function

        Public Shared Function GetDataTable(ByVal query As String, ByVal dbFile As String) As DataTable
            Dim adapter As OleDbDataAdapter
            ' dbFile is an application-relative virtual path, such as the
            ' ~/Ajax/Data/BlogPosts.mdb path the blog page passes in.
            Dim connection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + System.Web.HttpContext.Current.Server.MapPath(dbFile))
            adapter = New OleDbDataAdapter
            adapter.SelectCommand = New OleDbCommand(query, connection)
            Dim table As DataTable = New DataTable
            connection.Open()
            Try
                adapter.Fill(table)
            Finally
                connection.Close()
            End Try
            Return table
        End Function
    End Class
End Namespace
