' Holds one plate well's screen rectangle, database identity and two quality scores, built either
' from a query DataRow or as an empty placeholder. DrawMe paints the well as a coloured labelled
' square, IsMe hit-tests a point against the rectangle, and MyInfo builds a text summary. The pass
' flags are set once in the constructor by comparing the scores with the cutoff, so a different
' cutoff needs a new instance. The "No file" marker from the placeholder constructor is how
' drawing, the summary and HasFile recognise an empty well.
Imports System.Drawing
Imports System.Data

Public Class WellInfo

    Private ix1, ix2 As Integer 'Well coordinates
    Private iy1, iy2 As Integer 'Well coordinates
    Private iWellID As Integer 'Well number on database
    Private iCapillary As Integer 'Capillary ID on database
    Private sWell0Name As String 'Well0 based name (A01 = A01)
    Private sUserName As String 'User Name (as returned by query)
    Private TheFile As String 'Raw data file name
    'ROI phred values
    Private ROILS As Single
    Private ROISS As Single
    Private ROILB As Boolean
    Private ROISB As Boolean

    ''' <summary>
    ''' Reads the personname, Wellnumber, Capillary, AverLongPhred, AverShortPhred and Filename
    ''' columns of the row, so the query must supply all six.
    ''' </summary>
    Sub New(ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer, ByVal BaseWell As DataRow, _
            ByVal Capillary As Integer, ByVal Well0Name As String, ByVal CutOff As Integer)

        ix1 = x1
        ix2 = x2
        iy1 = y1
        iy2 = y2
        sWell0Name = Well0Name
        sUserName = BaseWell("personname").ToString
        iWellID = CInt(BaseWell("Wellnumber"))
        iCapillary = CInt(BaseWell("Capillary"))
        ' Stored scores are the column values divided by 10, e.g. AverLongPhred 253 becomes 25.3.
        ROILS = CInt(BaseWell("AverLongPhred")) / 10
        ROISS = CInt(BaseWell("AverShortPhred")) / 10
        TheFile = BaseWell("Filename").ToString
        ' The test is strictly greater: with CutOff 20, a score of 25.3 passes and exactly 20
        ' fails. Both flags stay False unless set here.
        If ROILS > CutOff Then
            ROILB = True
        End If
        If ROISS > CutOff Then
            ROISB = True
        End If

    End Sub

    ''' <summary>
    ''' Placeholder for a well with no result: scores are 0, both pass flags keep their default
    ''' False, and TheFile is set to "No file".
    ''' </summary>
    Sub New(ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer, ByVal Capillary As Integer, ByVal Well0Name As String, ByVal CutOff As Integer, ByVal WellID As Integer)

        ix1 = x1
        ix2 = x2
        iy1 = y1
        iy2 = y2
        sWell0Name = Well0Name
        sUserName = "No data"
        iWellID = WellID
        iCapillary = Capillary
        ROILS = 0
        ROISS = 0
        TheFile = "No file"

    End Sub

    ''' <summary>
    ''' Fills WhiteSmoke for an empty well, Pink for a failed read and PowderBlue for a passed one.
    ''' ShortPass uses the short flag, and LongPass and every other Info value use the long flag.
    ''' The square is always 30 by 30 at (ix1, iy1); ix2 and iy2 only matter to IsMe.
    ''' </summary>
    Public Sub DrawMe(ByVal g As Graphics, ByVal f As Font, ByVal Value As PlateData.Info)

        Select Case Value
            Case PlateData.Info.LongPass
                If TheFile = "No file" Then
                    g.FillRectangle(Brushes.WhiteSmoke, ix1, iy1, 30, 30)
                Else
                    If Not ROILB Then
                        g.FillRectangle(Brushes.Pink, ix1, iy1, 30, 30)
                    Else
                        g.FillRectangle(Brushes.PowderBlue, ix1, iy1, 30, 30)
                    End If
                End If
            Case PlateData.Info.ShortPass
                If TheFile = "No file" Then
                    g.FillRectangle(Brushes.WhiteSmoke, ix1, iy1, 30, 30)
                Else
                    If Not ROISB Then
                        g.FillRectangle(Brushes.Pink, ix1, iy1, 30, 30)
                    Else
                        g.FillRectangle(Brushes.PowderBlue, ix1, iy1, 30, 30)
                    End If
                End If
            Case Else
                If TheFile = "No file" Then
                    g.FillRectangle(Brushes.WhiteSmoke, ix1, iy1, 30, 30)
                Else
                    If Not ROILB Then
                        g.FillRectangle(Brushes.Pink, ix1, iy1, 30, 30)
                    Else
                        g.FillRectangle(Brushes.PowderBlue, ix1, iy1, 30, 30)
                    End If
                End If
        End Select
        ' The outline is drawn after the fill so the fill does not cover it.
        g.DrawRectangle(Pens.Black, ix1, iy1, 30, 30)

        'Print well sample name instead of username
        g.DrawString(sWell0Name, f, Brushes.Black, ix1 + 1, iy1 + 7)

    End Sub

    ''' <summary>
    ''' Strict comparisons leave the edges out: with ix1 = 10 and ix2 = 40, x = 10 and x = 40 give
    ''' False and 11 to 39 give True.
    ''' </summary>
    Public Function IsMe(ByVal xi As Integer, ByVal yi As Integer) As Boolean
        If ix1 < xi AndAlso ix2 > xi AndAlso iy1 < yi AndAlso iy2 > yi Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Lists the user, the capillary, the short result and then the long result, and ends with the
    ''' bare file name. A failed negative score is shown as its absolute value with a too-short
    ''' note, e.g. -3.5 prints "(3.5 sequence to short)".
    ''' </summary>
    Public Function MyInfo() As String

        Dim s As String

        If TheFile = "No file" Then
            Return "No data file"
        End If

        s = "User: " & sUserName & ControlChars.CrLf
        s &= "Capillary: " & iCapillary.ToString & ControlChars.CrLf
        If ROISB Then
            s &= "Short read: Passed" & " " & "(" & ROISS.ToString & ")" & ControlChars.CrLf
        Else
            If ROISS < 0 Then
                s &= "Short read: Failed " & " " & "(" & Math.Abs(ROISS).ToString & " sequence to short)" & ControlChars.CrLf
            Else
                s &= "Short read: Failed " & " " & "(" & ROISS.ToString & ")" & ControlChars.CrLf
            End If
        End If

        'Add the ROI phred
        If ROILB Then
            s &= "Long read: Passed" & " " & "(" & ROILS.ToString & ")" & ControlChars.CrLf
        Else
            If ROILS < 0 Then
                s &= "Long read: Failed " & " " & "(" & Math.Abs(ROILS).ToString & " sequence to short)" & ControlChars.CrLf
            Else
                s &= "Long read: Failed " & " " & "(" & ROILS.ToString & ")" & ControlChars.CrLf
            End If
        End If

        ' Only the part after the last directory separator is shown; with none LastIndexOf gives -1
        ' and the whole name is kept.
        s &= TheFile.Substring(TheFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        Return s

    End Function

    Public ReadOnly Property Well0name() As String
        Get
            Return sWell0Name
        End Get
    End Property

    ''' <summary>
    ''' MyInfo reads sUserName at call time, so a value set here shows in later summaries.
    ''' </summary>
    Public Property UserName() As String
        Get
            Return sUserName
        End Get
        Set(ByVal nUserName As String)
            sUserName = nUserName
        End Set
    End Property

    Public Property WellID() As Integer
        Get
            Return iWellID
        End Get
        Set(ByVal nWellID As Integer)
            iWellID = nWellID
        End Set
    End Property

    Public ReadOnly Property HasFile() As Boolean
        Get
            ' An empty file name also counts as no file here. DrawMe and MyInfo check only for "No
            ' file", so they still colour and describe such a well by its flags.
            If TheFile = "" OrElse TheFile = "No file" Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property FileName() As String
        Get
            Return TheFile
        End Get
    End Property

    Public ReadOnly Property ROILong_Pass() As Boolean
        Get
            Return ROILB
        End Get
    End Property

    Public ReadOnly Property ROIShort_Pass() As Boolean
        Get
            Return ROISB
        End Get
    End Property

    ''' <summary>
    ''' Returns the score already divided by 10, not the raw column value.
    ''' </summary>
    Public ReadOnly Property ROILong_Score() As Single
        Get
            Return ROILS
        End Get
    End Property

    Public ReadOnly Property ROIShort_Score() As Single
        Get
            Return ROISS
        End Get
    End Property

End Class
