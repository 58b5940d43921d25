Class BasePair
    'Simple class to store each base score and base
    Private ibase As String
    Private iscore As Integer
    Private iOK As Boolean

    'Create a new basepair. Values for base and score are extracted from
    'input string
    Friend Sub New(ByVal Line As String)
        ' A score field that CInt cannot convert is caught here and leaves OK False.
        Try
            Dim str() As String = Line.Split(" "c)
            ' Only a line of exactly three space-separated fields sets Base and Score; "a 20 x"
            ' gives Base "A" and Score 20.
            If str.GetUpperBound(0) = 2 Then
                'it is properly delimited
                ibase = str(0).ToUpper
                iscore = CInt(str(1))
                iOK = True
            End If
        Catch ex As Exception
            iOK = False
        End Try
    End Sub

    Public ReadOnly Property Base() As String
        Get
            Return ibase
        End Get
    End Property

    Public ReadOnly Property Score() As Integer
        Get
            Return iscore
        End Get
    End Property

    Public ReadOnly Property OK() As Boolean
        Get
            Return iOK
        End Get
    End Property

End Class
