' Declares an empty public class named Dummy that has no members.
Namespace QuickStart.Ajax
    Public Class Dummy
    End Class
End Namespace
