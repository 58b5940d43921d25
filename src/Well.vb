' Models one well on a plate: its screen square, names, linked user, capillary number, data file
' and quality scores. DrawMe and DrawMeDown paint the square, and IsMe tests whether a point falls
' inside it. MyFile must record a matching file before Calculate runs, because Calculate opens
' FileName. Calculate reads base scores from that file and finds the best average over a long
' window and a short window. It stores each result as a score and a pass flag that the read-only
' properties expose.
Imports System.IO

Public Class Well
    ''' <summary>
    ''' The top-left corner (ix1, iy1) places the drawing, and the far corner (ix2, iy2) bounds the
    ''' hit test in IsMe.
    ''' </summary>
    Private ix1, ix2, iy1, iy2 As Integer
    Private iUserID As Integer   'The user's number
    Private iWellID As Integer     'The well number on the plate
    Private iCapillary As Integer     'The capillary number
    Private sWellname As String         'Wellname on the plate
    Private sWell0Name As String         'Wellname from Array (3digit)
    Private sUserName As String          'Username (if known)
    Private TheFile As String            'The file containing the well
    'Quality data stores
    Private ROILS As Single
    ''' <summary>
    ''' These are set only by Calculate: the best window averages and whether each reached the
    ''' threshold.
    ''' </summary>
    Private ROISS As Single
    Private ROILB As Boolean
    Private ROISB As Boolean

    ''' <summary>
    ''' UserName starts as "Not set", which the draw methods show as pink. Capillary and file stay
    ''' unset until SetCapillaryValue and MyFile run.
    ''' </summary>
    Public Sub New(ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer, ByVal wellName As String, ByVal Well0Name As String, ByVal UserID As Integer, ByVal WellID As Integer)
        ix1 = x1
        ix2 = x2
        iy1 = y1
        iy2 = y2
        sWellname = wellName
        sWell0Name = Well0Name
        sUserName = "Not set"
        iUserID = UserID
        iWellID = WellID
    End Sub

    ''' <summary>
    ''' Copies every field except the four score fields, which start at zero and False on the copy.
    ''' </summary>
    Public Sub New(ByVal OriginalWell As Well)
        ix1 = OriginalWell.ix1
        ix2 = OriginalWell.ix2
        iy1 = OriginalWell.iy1
        iy2 = OriginalWell.iy2
        sWell0Name = OriginalWell.Well0name
        sWellname = OriginalWell.Wellname
        sUserName = OriginalWell.UserName
        TheFile = OriginalWell.TheFile
        iUserID = OriginalWell.UserID
        iWellID = OriginalWell.WellID
        iCapillary = OriginalWell.CapillaryID
    End Sub

    Public Sub DrawMe(ByVal g As System.Drawing.Graphics, ByVal f As System.Drawing.Font)
        ' "Not set" marks a well with no linked user.
        If sUserName = "Not set" Then
            g.FillRectangle(Brushes.Pink, ix1, iy1, 30, 30)
        Else
            g.FillRectangle(Brushes.PowderBlue, ix1, iy1, 30, 30)
        End If
        ' Always 30 pixels square from (ix1, iy1), drawn over the fill; ix2 and iy2 are used only by IsMe.
        g.DrawRectangle(Pens.Black, ix1, iy1, 30, 30)
        g.DrawString(sWell0Name, f, Brushes.Black, ix1, iy1 + 7)
    End Sub

    ''' <summary>
    ''' Shifts the fill and text one pixel right and down for a pressed look. Because the fill is
    ''' drawn after the outline, it paints over the outline's right and bottom edges and leaves only
    ''' the top and left lines.
    ''' </summary>
    Public Sub DrawMeDown(ByVal g As System.Drawing.Graphics, ByVal f As System.Drawing.Font)
        g.DrawRectangle(Pens.Black, ix1, iy1, 30, 30)
        If sUserName = "Not set" Then
            g.FillRectangle(Brushes.Pink, ix1 + 1, iy1 + 1, 30, 30)
        Else
            g.FillRectangle(Brushes.PowderBlue, ix1 + 1, iy1 + 1, 30, 30)
        End If
        g.DrawString(sWell0Name, f, Brushes.Black, ix1 + 1, iy1 + 8)
    End Sub

    Public Function IsMe(ByVal xi As Integer, ByVal yi As Integer) As Boolean
        ' The comparisons are strict, so points on the border miss. With ix1 = 10 and ix2 = 40, xi
        ' = 10 returns False.
        If (ix1 < xi AndAlso ix2 > xi AndAlso iy1 < yi AndAlso iy2 > yi) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public ReadOnly Property Wellname() As String
        Get
            Return sWellname
        End Get
    End Property

    Public ReadOnly Property Well0name() As String
        Get
            Return sWell0Name
        End Get
    End Property

    Public Property UserName() As String
        Get
            Return sUserName
        End Get
        Set(ByVal value As String)
            sUserName = value
        End Set
    End Property

    Public Property UserID() As Integer
        Get
            Return iUserID
        End Get
        Set(ByVal value As Integer)
            iUserID = value
        End Set
    End Property

    Public Property WellID() As Integer
        Get
            Return iWellID
        End Get
        Set(ByVal value As Integer)
            iWellID = value
        End Set
    End Property

    Public Property CapillaryID() As Integer
        Get
            Return iCapillary
        End Get
        Set(ByVal value As Integer)
            iCapillary = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated subtraction gives WellID mod Capillary, plus one, as a 1-based number. WellID 13
    ''' with Capillary 8 goes 13 to 5, so CapillaryID is 6. Capillary must be above zero for the
    ''' loop to end.
    ''' </summary>
    Public Sub SetCapillaryValue(ByVal Capillary As Integer)
        'work out capillary from the wellid
        Dim temp As Integer = Me.WellID
        While temp >= Capillary
            temp -= Capillary
        End While
        Me.CapillaryID = temp + 1
    End Sub

    Public Function MyFile(ByVal FileName As String) As Boolean
        Dim name As String = ""
        ' Only the part after the last directory separator is upper-cased; sWell0Name is not, so it must
        ' already be upper case to match.
        name = FileName.Substring(FileName.LastIndexOf(Path.DirectorySeparatorChar) + 1).ToUpper
        ' Three patterns match: "_NAME_" anywhere, "NAME_" at the start, or "_NAME.PHD". For well
        ' A01, "RUN_A01_X.PHD" matches the first. A file that does not match leaves any earlier
        ' TheFile in place.
        If name.IndexOf("_" & sWell0Name & "_") > -1 OrElse name.IndexOf(sWell0Name & "_") = 0 OrElse name.IndexOf("_" & sWell0Name & ".PHD") > -1 Then
            TheFile = FileName
            Return True
        Else
            Return False
        End If
    End Function

    Public ReadOnly Property HasFile() As Boolean
        Get
            ' The VB = operator treats Nothing as "", so a well never matched by MyFile reports
            ' False.
            If TheFile = "" Then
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

    ''' <summary>
    ''' ROILong and ROIShort are window lengths in bases, and AvPhred is the average a window must
    ''' reach to pass.
    ''' </summary>
    Public Sub Calculate(ByVal ROILong As Integer, ByVal ROIShort As Integer, ByVal AvPhred As Integer)
        'reads the file and calculates values for long and short read
        Dim sr As StreamReader
        Dim oBP As BasePair
        Dim ROI(1) As Integer
        Dim bBP As New Collection
        Dim bPass(1) As Boolean
        Dim iScore() As Integer
        Dim i, ii As Integer
        Dim s As String
        Dim sum, fScore, sDone As Single

        ROI(0) = ROILong
        ROI(1) = ROIShort
        'load the file
        Try
            ' FileName is empty until MyFile has matched a file.
            sr = New StreamReader(FileName)
            ' Peek returns -1 at the end of the stream, which ends both loops.
            While sr.Peek > 0
                s = sr.ReadLine
                If s.ToUpper = "BEGIN_DNA" Then           'Read the phd
                    ' This loop does not stop at END_DNA; it only skips that line. Any later line
                    ' is still offered to BasePair and kept when OK is True.
                    While sr.Peek > 0
                        s = sr.ReadLine
                        If s.ToUpper <> "END_DNA" Then
                            oBP = New BasePair(s)
                            If oBP.OK Then
                                ' Each key is the current count, so keys are unique, and items are
                                ' read back by 1-based index.
                                bBP.Add(oBP, bBP.Count.ToString)
                            End If
                        End If
                    End While
                End If
            End While
        Catch exR As Exception
            MsgBox("An error occurred reading this file: " & FileName & vbCrLf & exR.Message, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Error")
            ' After the message, the error goes to the caller. The score fields keep their earlier
            ' values.
            Throw exR
        Finally
            Try
                ' If opening the file failed, sr was never assigned, and the inner Catch absorbs
                ' the failed Close.
                sr.Close()
            Catch exR2 As Exception
                'do nothing
            End Try
        End Try
        ii = 0  'Long Read
        'check if long has enough data
        If bBP.Count >= ROI(ii) Then
            ReDim iScore(bBP.Count - 1)
            For i = 0 To bBP.Count - 1
                iScore(i) = CType(bBP(i + 1), BasePair).Score
                If i < ROI(ii) Then
                    sum += iScore(i)
                End If
            Next
            fScore = sum
            For i = ROI(ii) To bBP.Count - 1
                sum += iScore(i) - iScore(i - ROI(ii))
                If sum > fScore Then
                    fScore = sum
                End If
            Next
            ' The best average is rounded to one decimal before it is compared with AvPhred.
            sDone = CSng(System.Math.Round(fScore / ROI(ii), 1))
            If sDone >= AvPhred Then   'Does it pass 
                bPass(ii) = True
            Else
                bPass(ii) = False
            End If
        Else
            sum = 0

            For x As Integer = 0 To bBP.Count - 1
                sum += CType(bBP(x + 1), BasePair).Score
            Next
            ' With too few bases, all scores are summed and divided by the full window length,
            ' then negated. A negative score marks short data: three bases summing 90 with a
            ' window of 10 give -9.0.
            sDone = -CSng(System.Math.Round(sum / ROI(ii), 1))
            bPass(ii) = False   'Does not have enough data to pass
        End If
        ROILS = sDone
        ROILB = bPass(ii)
        ' These resets let the short pass start from zero, and iScore is rebuilt the same way.
        fScore = 0  'Reset for short find
        sum = 0
        sDone = 0
        ii = 1   'Short Read
        'check if short has enough data
        If bBP.Count >= ROI(ii) Then
            ReDim iScore(bBP.Count - 1)
            For i = 0 To bBP.Count - 1
                iScore(i) = CType(bBP(i + 1), BasePair).Score
                If i < ROI(ii) Then
                    sum += iScore(i)
                End If
            Next
            fScore = sum
            For i = ROI(ii) To bBP.Count - 1
                sum += iScore(i) - iScore(i - ROI(ii))
                If sum > fScore Then
                    fScore = sum
                End If
            Next
            sDone = CSng(System.Math.Round(fScore / ROI(ii), 1))
            If sDone >= AvPhred Then   'Does it pass 
                bPass(ii) = True
            Else
                bPass(ii) = False
            End If
        Else
            sum = 0

            For x As Integer = 0 To bBP.Count - 1
                sum += CType(bBP(x + 1), BasePair).Score
            Next
            sDone = -CSng(System.Math.Round(sum / ROI(ii), 1))
            bPass(ii) = False   'Does not have enough data to pass
        End If
        ' With no bases and ROIShort above zero, the short-data branch gives a score of 0 and a
        ' failed pass.
        ROISS = sDone
        ROISB = bPass(ii)
    End Sub
End Class
