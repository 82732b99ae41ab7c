Imports System.IO.FileStream
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices

Module ModGen
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer
    Private Declare Function PathFileExists Lib "shlwapi.dll" Alias "PathFileExistsA" (ByVal pszPath As String) As Integer
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    Public StringValueEditReturn As String
    Public DWORDValueEditReturn As Integer
    Public FavoritePaths As New Collection
    Public FavoriteNames As New Collection


    Public Function ShowMissingElementErrorAndRemove(ByVal mElementName As String, ByVal IsKeyMissing As Boolean) As Boolean

        Dim mElementType As String

        If IsKeyMissing Then
            mElementType = "key"
        Else
            mElementType = "value"
        End If
        If MessageBox.Show("Error while opening the " & mElementType & ". Would you like to remove this " & mElementType & " from the editor ?", "Veltatia RegEdit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ShowMissingElementErrorAndRemove = True
        End If


    End Function

    ''' <summary>
    ''' The file counts as binary when its first line holds a null char. An empty file reads as
    ''' Nothing, which InStr treats as no match, so it gives False.
    ''' </summary>
    Public Function IsImportBinary(ByVal sInFile As String) As Boolean

        'read first line of file
        Dim fs As New StreamReader(sInFile)

        'check for null
        If InStr(1, fs.ReadLine, Chr(0), vbBinaryCompare) Then IsImportBinary = True
        fs.Close()

    End Function
    Public Function AddBackSlash(ByVal mPath As String) As String

        If mPath.EndsWith("\") Then
            AddBackSlash = mPath
        Else
            AddBackSlash = mPath & "\"
        End If
    End Function
    Public Function FileOnly(ByVal filepath As String) As String
        'Makes a full filepath into just the filename at the end
        Dim temparr() As String 'Temporary array used in the processing codes
        ' For example, "C:\a\b.txt" gives "b.txt", and a path ending in a backslash gives an empty
        ' string.
        If (filepath.IndexOf(Path.DirectorySeparatorChar) <> -1) Then 'Does a separator exist ?
            temparr = filepath.Split(Path.DirectorySeparatorChar)
            'If so, run a code that splits the filepath into an array
            FileOnly = temparr(temparr.GetUpperBound(0))
            'and then returns the last item in the array
        Else
            FileOnly = filepath 'Otherwise it's already a filename
        End If
    End Function
    ''' <summary>
    ''' For example, "C:\a\b.txt" gives "C:\a". A bare file name with no backslash gives an empty
    ''' string.
    ''' </summary>
    Public Function PathOnly(ByVal filepath As String) As String
        'Strips off filename to return path
        Dim temp As String = FileOnly(filepath)
        temp = filepath.Remove(filepath.Length - temp.Length, temp.Length)
        'Just remove the length of the filename from the path
        PathOnly = RemoveBackSlash(temp)
        'Remove the backslash before returning the value
    End Function

    ''' <summary>
    ''' Only one trailing backslash is removed, so "C:\" becomes "C:".
    ''' </summary>
    Public Function RemoveBackSlash(ByVal mPath As String) As String

        If mPath.EndsWith("\") Then
            RemoveBackSlash = mPath.Remove(mPath.Length - 1, 1)
        Else
            RemoveBackSlash = mPath
        End If
    End Function

    Public Function FileExists(ByVal mPath As String) As Boolean

        FileExists = PathFileExists(mPath)

    End Function

    Public Function GetDosPath(ByVal LongPath As String) As String

        Dim nullChar As Char
        Dim mResult As Integer
        Dim cBuf As Integer, ShortPath As String

        ' The buffer holds as many characters as the long path plus one for the terminating null.
        cBuf = LongPath.Length + 1

        ' The buffer starts filled with Chr(0), the default Char, so whatever the call leaves
        ' unwritten is null and StripTerminator cuts there.
        ShortPath = New String(nullChar, cBuf)

        mResult = GetShortPathName(LongPath, ShortPath, cBuf)
        ' A short form longer than the long one, as for a name with a space, gives the size it
        ' needs, and the call is made again with a buffer of that size.
        If mResult > cBuf Then cBuf = mResult : ShortPath = New String(nullChar, cBuf) : mResult = GetShortPathName(LongPath, ShortPath, cBuf)

        GetDosPath = StripTerminator(ShortPath)

    End Function

    Public Function StripTerminator(ByVal mString As String) As String
        Dim nullChar As Char

        Dim zPos As Integer

        ' The text must contain a null. With none, IndexOf gives -1 and Remove throws.
        zPos = mString.IndexOf(nullChar)
        StripTerminator = mString.Remove(zPos, mString.Length - zPos)
    End Function

    Public Sub FileAppend(ByVal mFile As String, ByVal mText As String)

        ' OpenOrCreate keeps existing content, so the stream is moved to the end before writing.
        ' Closing the writer also closes this stream.
        Dim fs As New System.IO.FileStream(mFile, IO.FileMode.OpenOrCreate)

        Dim sw As New StreamWriter(fs)

        sw.BaseStream.Seek(0, IO.SeekOrigin.End)
        sw.Write(mText)
        sw.Flush()
        sw.Close()


    End Sub

    Public Function ShellFile(ByVal mfile As String, ByVal mParams As String, ByVal ShowStyle As Integer) As Integer
        ' ShellExecute returns a value of 32 or less on failure, and that value is passed back
        ' unchanged.
        ShellFile = ShellExecute(0, "", mfile, mParams, CurDir, ShowStyle)

    End Function

    Public Function IsCharDigit(ByVal cH As Char) As Boolean

        IsCharDigit = Char.IsDigit(cH)

    End Function

    Public Function IsCharHex(ByVal cH As Char) As Boolean

        ' Like accepts only ASCII hex digits, while Char.IsDigit elsewhere also accepts other
        ' Unicode digits.
        IsCharHex = Char.ToString(cH) Like "[A-Fa-f0-9]"

    End Function

    Public Function IsCharLetter(ByVal cH As Char) As Boolean

        IsCharLetter = Char.IsLetter(cH)

    End Function
    Public Function PrevInstance() As Boolean

        Dim proc() As Process
        proc = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
        ' The current process is always in the list, so an upper bound above 0 means another
        ' process with the same name is running.
        If UBound(proc) > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    'Cuts the file-path off three characters after the first period of the file name
    Public Function Striper(ByVal FilePath As String) As String
        Dim PositionOfSlash As Object = InStr(FilePath, "\") ' We first start with the first backslash
        Dim PositionOfPeriod As Object
        Dim SecondPart As Object = Microsoft.VisualBasic.Right(FilePath, Len(FilePath) - PositionOfSlash) 'Then chops that off except the later part
        Dim FirstPart As Object
        Dim [Partial] As String
        Debug.WriteLine(PositionOfSlash)
        Debug.WriteLine(SecondPart)

        ' Once no backslash is left, InStr gives 0 and Right keeps the whole text, so the extra
        ' passes change nothing.
        For i As Object = 0 To Len(SecondPart)
            PositionOfSlash = InStr(SecondPart, "\") 'Find the next backslash
            SecondPart = Microsoft.VisualBasic.Right(SecondPart, Len(SecondPart) - PositionOfSlash) 'Chops up the 'second part' into more parts
        Next

        FirstPart = Len(FilePath) - Len(SecondPart) ' after all that, the loop has already chopped the file-path into two parts, coincidently the part at the front contains all the previous path we erased

        PositionOfPeriod = InStr(SecondPart, ".") 'Find the dot or period in the second part
        ' "C:\dir\file.txt.bak" gives "C:\dir\file.txt". A name with no period keeps only its
        ' first three characters.
        [Partial] = Microsoft.VisualBasic.Left(FilePath, FirstPart) + Microsoft.VisualBasic.Left(SecondPart, PositionOfPeriod + 3) 'Keeps the path and the file name up to three characters after the period

        If InStr(FilePath, "java") Then
            [Partial] = ""
        End If


        Return [Partial]
    End Function

End Module
