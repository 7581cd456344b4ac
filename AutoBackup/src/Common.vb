' Writes timestamped log lines and exception details to a file, and adds small helpers for random
' IDs, nullable boolean conversion, testing whether a folder can be written, and date formatting.
' Every exception overload builds one text block and passes it to the default-file overload. That
' overload writes under the "ContactsClinic" folder of the common path. All writes wait on one
' system-wide named mutex from LogMutex, so several processes can append to the same log in turn.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices

Public Class Log
    Shared mutexFile As Threading.Mutex
    Shared key As Byte() = {}
    Shared IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
    ''' <summary>
    ''' Returns Nothing when the file does not exist.
    ''' </summary>
    Shared Function ReadFile(fname As String) As String
        If File.Exists(fname) Then
            Using myFile As TextReader = New StreamReader(fname)
                ReadFile = myFile.ReadToEnd()
            End Using
        End If
    End Function
    Public Shared Sub LogData(s As String)
        ' The default log file name is the product name plus ".log".
        LogData(s, My.Application.Info.ProductName & ".log")
    End Sub
    Public Shared Sub LogData(ex As Exception)
        LogData("", ex)
    End Sub
    ''' <summary>
    ''' A Nothing exception writes nothing. Any failure while building the text is swallowed, so
    ''' logging never throws to the caller.
    ''' </summary>
    Public Shared Sub LogData(title As String, ex As Exception)
        Try
            If ex Is Nothing Then Exit Sub
            Dim sXMLMes As New Text.StringBuilder
            sXMLMes.Append(ex.Message)
            If Not ex.InnerException Is Nothing Then
                sXMLMes.Append(vbCrLf).Append(ex.InnerException)
            End If
            If Not ex.StackTrace Is Nothing Then sXMLMes.Append(vbCrLf).Append(ex.StackTrace)
            'Write the string to a file.
            Dim smes As String = String.Format("{0}: {1}", title, sXMLMes.ToString)
            LogData(smes)

        Catch ex2 As Exception
        Finally

        End Try
    End Sub
    Public Shared Sub LogData(s As String, fname As String)
        Dim commonPath As String = GetCommonPath()
        Dim sw As StreamWriter = Nothing
        Try
            Dim fileName As String = Path.Combine(commonPath, "ContactsClinic", fname)
            mutexFile = LogMutex.mutexFile
            ' Blocks until no other thread or process holds the named mutex. The Finally block
            ' releases it even when the write fails.
            mutexFile.WaitOne()
            Dim strm As FileStream = New FileStream(fileName, FileMode.Append, FileAccess.Write)
            sw = New StreamWriter(strm)
            sw.BaseStream.Seek(0, SeekOrigin.[End])
            sw.WriteLine(String.Format("{0} {1}:{2}", Now, My.Application.Info.ProductName, s))
            sw.Close()
        Catch ex As Exception
            If sw IsNot Nothing Then
                sw.Close()

            End If
        Finally
            mutexFile.ReleaseMutex()

        End Try
    End Sub

    Public Shared Function GetUniqueAlphaNumericID() As String
        Try
            Dim alphabet As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
            Dim seed As Short = alphabet.Length
            ' Uses rejection sampling: 36 symbols, 256 mod 36 = 4, so the limit is 252. Bytes
            ' 252–255 are drawn again, which leaves every symbol exactly 7 byte values. For
            ' example, byte 37 gives 37 mod 36 = 1, which is "B".
            Dim limit As Integer = 256 - (256 Mod seed)
            Dim buffer(0) As Byte
            Dim sb As Text.StringBuilder = New Text.StringBuilder
            Using rand As New RNGCryptoServiceProvider
                For i = 1 To 6
                    Do
                        rand.GetBytes(buffer)
                    Loop While buffer(0) >= limit
                    Dim x As Integer = buffer(0) Mod seed
                    sb.Append(alphabet.Substring(x, 1))
                Next
            End Using
            Return sb.ToString
        Catch ex As Exception
            ' The exception is logged and the function returns Nothing.
            LogData(ex)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Failures to create the directory are silently ignored.
    ''' </summary>
    Public Shared Sub CreateDir(path As String)
        Try
            If Not Directory.Exists(path) Then

                Directory.CreateDirectory(path)

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' In an Integer function, Return Nothing gives 0, so Nothing maps to the same value as False.
    ''' </summary>
    Shared Function CBit(val As Boolean?) As Integer
        If val Is Nothing Then
            Return Nothing
        End If
        Return IIf(val, 1, 0)
    End Function
    Shared Function CBoolean(val As Integer?) As Boolean
        If val Is Nothing Then
            Return Nothing
        End If
        Return IIf(val = 1, True, False)
    End Function
    ''' <summary>
    ''' Matching ignores case ("TRUE" gives True). Any other text, and Nothing, gives False.
    ''' </summary>
    Shared Function CBoolean(val As String) As Boolean
        If val Is Nothing Then
            Return Nothing
        End If
        Return IIf(val.ToLower = "true", True, False)
    End Function
    Public Shared Function IsDirectoryWritable(dirPath As String, Optional throwIfFails As Boolean = False) As Boolean
        Try
            ' Creates a randomly named file with a 1-byte buffer and DeleteOnClose, so a
            ' successful test leaves no file behind.
            Using fs = File.Create(Path.Combine(dirPath, Path.GetRandomFileName()), 1, FileOptions.DeleteOnClose)
            End Using
            Return True
        Catch
            If throwIfFails Then
                Throw
            Else
                Return False
            End If
        End Try
    End Function
    Public Shared Function ToStandardDateString(dt As DateTime) As String
        ' The "s" format gives a sortable yyyy-MM-ddTHH:mm:ss string with no time zone.
        Return dt.ToString("s")
    End Function
End Class
Class LogMutex
    ''' <summary>
    ''' The mutex is named and not owned at creation, so every process using this name shares it.
    ''' </summary>
    Public Shared mutexFile As New System.Threading.Mutex(False, "LogMutex")
End Class
