' Keeps a click count in the page's view state and lets a checkbox turn that state on or off. Both
' button handlers raise the same count and show it in the label, and the count reads 0 when
' nothing is stored. Each load sets view state from the checkbox, so the count carries across
' postbacks only while it is checked.
Imports Telerik.WebControls
Imports Telerik.QuickStart
Imports System.Web.UI.WebControls

Namespace AJAXExamplesVBNET.AJAX.Examples.Functionality.ViewState
Partial Class DefaultVB
    Inherits XhtmlPage

    Private Property Count() As Integer
        Get
            ' A missing entry, as on a first request, reads as zero instead of failing the cast.
            If Not Me.ViewState("count") Is Nothing Then
                Return CType(Me.ViewState("count"), Integer)
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Integer)
            Me.ViewState("count") = Value
        End Set
    End Property

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.EnableViewState = CheckBox1.Checked
        CheckBox1.Text = String.Format("ViewState enabled: {0}", Me.EnableViewState)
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

    Private Sub AjaxButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjaxButton1.Click
        ' Example: a stored 2 becomes 3 and is written back through the setter.
        Count += 1
        Label1.Text = Count.ToString()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Me.EnableViewState = CheckBox1.Checked
        CheckBox1.Text = String.Format("ViewState enabled: {0}", Me.EnableViewState)
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Count += 1
        Label1.Text = Count.ToString()
    End Sub
End Class
End Namespace
