Imports System.IO
Imports System.Threading

''' <summary>
''' Copies one file to its target on a background thread. hasCompleted is set once the copy
''' has ended, also when it failed, so a caller waiting on it always goes on.
''' </summary>
Public Class FileCopyAction
    Implements IDisposable

    Public hasCompleted As Boolean
    Private CopyThread As Thread

    Public Sub New(ByVal SourceFile As String, ByVal TargetFile As String)
        CopyThread = New Thread(Sub() CopyFile(SourceFile, TargetFile))
        CopyThread.IsBackground = True
        CopyThread.Start()
    End Sub

    Private Sub CopyFile(ByVal SourceFile As String, ByVal TargetFile As String)
        Try
            File.Copy(SourceFile, TargetFile)
        Catch ex As Exception
        Finally
            hasCompleted = True
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If CopyThread IsNot Nothing Then CopyThread.Join()
        CopyThread = Nothing
    End Sub
End Class
