' Implements a SOAP client for a remote news web service, with a typed data class for each news
' item. The constructor picks the endpoint URL. Each synchronous method sends the operation name
' and an argument array through the base protocol's Invoke and casts the first element of the
' reply. Each Begin/End pair does the same call asynchronously: the IAsyncResult from Begin must
' be passed to the matching End to get the typed result. NewsData inherits from the empty
' BaseDataAccess, and the XmlInclude attributes let the XML serializer map between the two types.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AJAXExamplesCSharp.NewsService_SiteFinityVB

    ''' <summary>
    ''' The binding name and namespace must match the service description, or the SOAP envelopes
    ''' will not line up with what the server expects.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="NewsServiceSoap", [Namespace]:="http://www.telerik.com/webservices/"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BaseDataAccess))> _
    Public Class NewsService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            ' The endpoint is the NewsServiceUrl setting in Web.config, else the fixed one here; set Url
            ' after construction to call a different server.
            Me.Url = If(System.Web.Configuration.WebConfigurationManager.AppSettings("NewsServiceUrl"), "http://www.sitefinity.com/NewsService.asmx")
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.telerik.com/webservices/GetNewsList", RequestNamespace:="http://www.telerik.com/webservices/", ResponseNamespace:="http://www.telerik.com/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetNewsList() As NewsData()
            ' An empty argument array is sent because the operation takes no parameters; element 0
            ' of the reply holds the deserialized return value.
            Dim results() As Object = Me.Invoke("GetNewsList", New Object(-1) {})
            Return CType(results(0), NewsData())
        End Function

        ''' <summary>
        ''' The callback runs when the reply arrives, and asyncState is carried through to it
        ''' unchanged.
        ''' </summary>
        Public Function BeginGetNewsList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetNewsList", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' EndInvoke blocks until the reply arrives and rethrows any fault raised during the call.
        ''' </summary>
        Public Function EndGetNewsList(ByVal asyncResult As System.IAsyncResult) As NewsData()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), NewsData())
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.telerik.com/webservices/GetSingleNews", RequestNamespace:="http://www.telerik.com/webservices/", ResponseNamespace:="http://www.telerik.com/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSingleNews(ByVal newsId As Integer) As NewsData
            ' newsId is boxed into the argument array in the same order as the operation's
            ' parameters.
            Dim results() As Object = Me.Invoke("GetSingleNews", New Object() {newsId})
            Return CType(results(0), NewsData)
        End Function

        Public Function BeginGetSingleNews(ByVal newsId As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSingleNews", New Object() {newsId}, callback, asyncState)
        End Function

        Public Function EndGetSingleNews(ByVal asyncResult As System.IAsyncResult) As NewsData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), NewsData)
        End Function
    End Class

    ''' <summary>
    ''' Public fields are serialized as elements in the service namespace; changing a field name
    ''' breaks the mapping to the XML reply.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.telerik.com/webservices/")> _
    Public Class NewsData
        Inherits BaseDataAccess

        Public NewsId As Integer

        ''' <summary>
        ''' The name is bracketed because Date is a Visual Basic keyword; the serialized element is
        ''' still named Date.
        ''' </summary>
        Public [Date] As System.DateTime

        Public Status As Integer

        Public Title As String

        Public Summary As String

        Public Body As String

        Public DisplayOnHome As Integer
    End Class

    ''' <summary>
    ''' This is an empty base class whose XmlInclude of NewsData lets the serializer accept the
    ''' derived type wherever the base is declared.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.telerik.com/webservices/"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(NewsData))> _
    Public Class BaseDataAccess
    End Class
End Namespace
