' Stand-in for GssLibrary.ProjectTools.File_IO (the maker's file helpers): real file work. Paths may use
' backslashes; on Unix they are turned into slashes before the file system sees them (as MONO_IOMAP=all does).
Imports System.IO
Imports System.Text.RegularExpressions

Namespace GssLibrary.ProjectTools.File_IO

    Public Module M_FileIO

        ''' <summary>Backslashes become the platform separator (only on Unix).</summary>
        Public Function NormalizePath(p As String) As String
            If p Is Nothing Then Return ""
            If Path.DirectorySeparatorChar = "/"c Then Return p.Replace("\"c, "/"c)
            Return p
        End Function

        ''' <summary>Trims the text and drops trailing separators: "C:\Logs\\ " gives "C:\Logs".</summary>
        Public Function FDir(dir As String) As String
            Return Regex.Replace(If(dir, "").Trim, "[\\/]+$", "")
        End Function

        Public Function FileExists(filePath As String) As Boolean
            If String.IsNullOrWhiteSpace(filePath) Then Return False
            Try
                Return File.Exists(NormalizePath(filePath))
            Catch
                Return False
            End Try
        End Function

        ''' <summary>True when the folder exists; with create, a missing folder is made.</summary>
        Public Function DirExists(dir As String, Optional create As Boolean = False) As Boolean
            If String.IsNullOrWhiteSpace(dir) Then Return False
            Dim n = NormalizePath(dir)
            Try
                If Directory.Exists(n) Then Return True
                If create Then
                    Directory.CreateDirectory(n)
                    Return Directory.Exists(n)
                End If
            Catch
            End Try
            Return False
        End Function

        Private Function LastSep(p As String) As Integer
            Return Math.Max(p.LastIndexOf("\"c), p.LastIndexOf("/"c))
        End Function

        ''' <summary>The folder part of a path (no trailing separator).</summary>
        Public Function GetFilePath(filePath As String) As String
            If filePath Is Nothing Then Return ""
            Dim i = LastSep(filePath)
            If i < 0 Then Return ""
            Return filePath.Substring(0, i)
        End Function

        ''' <summary>The file name with extension.</summary>
        Public Function GetFileName(filePath As String) As String
            If filePath Is Nothing Then Return ""
            Return filePath.Substring(LastSep(filePath) + 1)
        End Function

        ''' <summary>The file name without folder and extension.</summary>
        Public Function GetFileWithoutExt(filePath As String) As String
            Dim n = GetFileName(filePath)
            Dim i = n.LastIndexOf("."c)
            If i > 0 Then n = n.Substring(0, i)
            Return n
        End Function

        ''' <summary>Full path of the running program.</summary>
        Public Function GetAppFQN() As String
            Return VBHelper.M_VBHelper.GetProgramInfo.Location
        End Function

        ''' <summary>GlobalDir\Debug (created when missing).</summary>
        Public Function GetDebugDir() As String
            Dim d = FDir(AppData.M_AppData.uApp.GlobalDir) & "\Debug"
            DirExists(d, True)
            Return d
        End Function

        ''' <summary>Whole text of a file, "" when it is missing or unreadable.</summary>
        Public Function File2String(filePath As String) As String
            Try
                Dim n = NormalizePath(filePath)
                If Not File.Exists(n) Then Return ""
                Using fs As New FileStream(n, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
                    Using r As New StreamReader(fs)
                        Return r.ReadToEnd
                    End Using
                End Using
            Catch
                Return ""
            End Try
        End Function

        ''' <summary>Writes (or appends) the text; the folder is created when missing.</summary>
        Public Function String2File(filePath As String, text As String, Optional append As Boolean = False) As Boolean
            Try
                Dim n = NormalizePath(filePath)
                Dim d = Path.GetDirectoryName(n)
                If Not String.IsNullOrEmpty(d) AndAlso Not Directory.Exists(d) Then Directory.CreateDirectory(d)
                Using w As New StreamWriter(n, append)
                    w.Write(If(text, ""))
                End Using
                Return True
            Catch
                Return False
            End Try
        End Function

        ''' <summary>True when the file is gone afterwards (also when it never existed).</summary>
        Public Function DeleteFile(filePath As String) As Boolean
            Try
                Dim n = NormalizePath(filePath)
                If File.Exists(n) Then File.Delete(n)
                Return Not File.Exists(n)
            Catch
                Return False
            End Try
        End Function

        ''' <summary>Copies when the target is missing or older; True when the target is up to date afterwards.</summary>
        Public Function CopyFileIfNewer(source As String, target As String) As Boolean
            Try
                Dim s = NormalizePath(source), t = NormalizePath(target)
                If Not File.Exists(s) Then Return False
                Dim d = Path.GetDirectoryName(t)
                If Not String.IsNullOrEmpty(d) AndAlso Not Directory.Exists(d) Then Directory.CreateDirectory(d)
                If Not File.Exists(t) OrElse File.GetLastWriteTimeUtc(s) > File.GetLastWriteTimeUtc(t) OrElse New FileInfo(s).Length <> New FileInfo(t).Length Then
                    File.Copy(s, t, True)
                    File.SetLastWriteTimeUtc(t, File.GetLastWriteTimeUtc(s))
                End If
                Return File.Exists(t)
            Catch
                Return False
            End Try
        End Function

        ''' <summary>Number of times find occurs in text (non-overlapping).</summary>
        Public Function Occurs(text As String, find As String) As Integer
            If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(find) Then Return 0
            Dim count = 0, i = text.IndexOf(find, StringComparison.Ordinal)
            While i >= 0
                count += 1
                i = text.IndexOf(find, i + find.Length, StringComparison.Ordinal)
            End While
            Return count
        End Function

    End Module

End Namespace
