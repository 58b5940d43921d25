''' <summary>
''' Holds one person's name, status code, admin flag and ID as passed to the constructor, and
''' exposes the name, flag and status through read-only properties.
''' </summary>
Public Class Person

    Private iStatus As Integer
    Private iID As Integer
    Private sName As String
    Private bAdmin As Boolean

    Public Sub New(ByVal dbName As String, ByVal dbStatus As Integer, ByVal dbAdmin As Boolean, ByVal dbID As Integer)
        iID = dbID
        iStatus = dbStatus
        bAdmin = dbAdmin
        sName = dbName
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return sName
        End Get
        
    End Property

    Public ReadOnly Property Admin() As Boolean
        Get
            Return bAdmin
        End Get

    End Property


    ''' <summary>
    ''' Returns the integer passed in unchanged; no range is checked.
    ''' </summary>
    Public ReadOnly Property Status() As Integer
        Get
            Return iStatus
        End Get
        
    End Property

End Class
