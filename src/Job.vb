''' <summary>
''' Bundles the details of one plate run: who ran it, on which machine, the plate name, the run
''' date, the capillary count and a two-dimensional grid of Well results. Every value is set once in
''' the constructor and read back through read-only properties.
''' </summary>
Public Class Job

    Private iPersonID As Integer
    Private iMachineID As Integer
    Private CapCount As Integer
    Private sPlateName As String
    Private dDate As Date
    Private wp(,) As Well


    Public Sub New(ByVal PersonID As Integer, ByVal MachineID As Integer, ByVal Platename As String, ByVal RunDate As Date, ByVal WellData(,) As Well, ByVal NumberOfCapillaries As Integer)
        iPersonID = PersonID
        iMachineID = MachineID

        sPlateName = Platename
        dDate = RunDate
        ' Arrays are reference types, so this keeps the caller's grid itself, and later edits to
        ' it show through Wells.
        wp = WellData
        CapCount = NumberOfCapillaries
    End Sub


    ''' <summary>
    ''' Returns the count passed in as NumberOfCapillaries.
    ''' </summary>
    Public ReadOnly Property Capillary() As Integer
        Get
            Return CapCount
        End Get
    End Property

    Public ReadOnly Property PersonID() As Integer
        Get
            Return iPersonID
        End Get
    End Property

    Public ReadOnly Property MachineID() As Integer
        Get
            Return iMachineID
        End Get

    End Property

    Public ReadOnly Property PlateName() As String
        Get
            Return sPlateName
        End Get
    End Property

    Public ReadOnly Property RunDate() As Date
        Get
            Return dDate

        End Get

    End Property

    Public ReadOnly Property Wells() As Well(,)
        Get
            Return wp
        End Get
    End Property

End Class
