Imports System.Web
Imports System.Web.Services
Imports Telerik.AJAXExamplesCSharp.NewsService_SiteFinityVB

<System.Web.Services.WebService(Namespace:="http://tempuri.org//NewsServiceVB")> _
Public Class NewsServiceVB
    Inherits System.Web.Services.WebService

    Public Sub New()
        MyBase.New()

        'This call is required by the ASP.NET Web Services Designer
        InitializeComponent()

        'Add your own initialization code after the InitializeComponent() call

    End Sub

    'Required by the ASP.NET Web Services Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the ASP.NET Web Services Designer
    'It can be modified using the ASP.NET Web Services Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub


    'Clean up resources
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'CODEGEN: Do not remove this procedure
        'Do not remove the dispose procedure
        'Used in the ASP.NET Web Services Designer
        If disposing Then
            ' components is set only in InitializeComponent, so it is Nothing only if that call
            ' did not run.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Each call creates a new proxy and makes a blocking SOAP call to the remote news service, so
    ''' the request waits until that service answers or fails.
    ''' </summary>
    <WebMethod()> Public Function GetNewsList() As NewsData()
        Dim service As NewsService = New NewsService()
        Return service.GetNewsList()
    End Function

    ''' <summary>
    ''' NewsID is passed on unchanged, and the result comes back exactly as the remote service
    ''' returns it.
    ''' </summary>
    <WebMethod()> Public Function GetSingleNews(ByVal NewsID As Integer) As NewsData
        Dim service As NewsService = New NewsService()
        Return service.GetSingleNews(NewsID)
    End Function

End Class
