Public Class c1
    Sub New(ByVal in1 As Object, ByVal in2 As Object)
        v1 = in1
        v2 = in2
    End Sub
    Private v1 As String
    Private v2 As String

    Public Property pv1() As String
        Get
            Return v1
        End Get
        Set(ByVal value As String)
            v1 = value
        End Set
    End Property

    Public Property pv2() As String
        Get
            Return v2
        End Get
        Set(ByVal value As String)
            v2 = value
        End Set
    End Property
End Class
