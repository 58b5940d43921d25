''' <summary>
''' Shows the file and folder dialogs. FileString returns the path chosen, or "Cancel" when the
''' user cancels.
''' </summary>
Public Class FileAccessClass

    Public Enum FileJob
        Open
        SaveAs
        Directory
    End Enum

    ''' <summary>
    ''' For Open and SaveAs the third argument is the dialog's filter and the fourth a default file
    ''' name; for Directory the third argument is the folder to start in.
    ''' </summary>
    Public Shared Function FileString(ByVal Job As FileJob, ByVal Title As String, ByVal Filter As String, Optional ByVal FileName As String = "") As String
        If Job = FileJob.Directory Then
            Dim fb As New FolderBrowserDialog
            fb.Description = Title
            fb.SelectedPath = Filter
            If fb.ShowDialog() <> DialogResult.OK Then Return "Cancel"
            Return fb.SelectedPath
        End If

        Dim fd As FileDialog
        If Job = FileJob.Open Then
            fd = New OpenFileDialog
        Else
            fd = New SaveFileDialog
        End If
        fd.Title = Title
        fd.Filter = Filter
        fd.FileName = FileName
        If fd.ShowDialog() <> DialogResult.OK Then Return "Cancel"
        Return fd.FileName
    End Function

End Class
