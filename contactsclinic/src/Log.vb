' Shared helpers for logging, file and folder checks, random IDs and value conversions. Text and
' exception details go through the LogData overloads to one writer. That writer appends a
' time-stamped line to a log file under a ContactsClinic folder. It holds the named mutex from
' LogMutex while it writes, so writers in other processes take turns. The remaining helpers stand
' alone.
Option Compare Text

Imports System.Security
Imports System.Security.Cryptography
Imports System.Text

Imports System.IO
Imports System.Threading

Imports Microsoft.Office.Tools.Common

Public Class Log

    ''' <summary>
    ''' Set to the LogMutex instance on each write, so every writer in this process waits on the
    ''' same named mutex.
    ''' </summary>
    Private Shared mutexFile As Mutex
    Shared key As Byte() = New Byte() {}
    Shared IV As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
    ' The one object that generates random numbers, so that IDs asked for within the same clock
    ' tick still differ.
    Private Shared ReadOnly _SharedRnd As Random = New Random()

    ''' <summary>
    ''' Returns the whole text, or Nothing when the file does not exist, since the function then
    ''' ends without a Return.
    ''' </summary>
    Public Shared Function ReadFile(fname As String) As String

        If File.Exists(fname) Then

            'Open a text file 
            Using tr As TextReader = New StreamReader(fname)

                'read the entire content of the file 
                Return tr.ReadToEnd()

            End Using

        End If
    End Function

    ''' <summary>
    ''' The default file name is the product name plus ".log", so all plain messages share one file.
    ''' </summary>
    Public Shared Sub LogData(s As String)
        LogData(s, My.Application.Info.ProductName + ".log")
    End Sub

    Public Shared Sub LogData(ex As Exception)
        LogData("", ex)
    End Sub

    ''' <summary>
    ''' The message is laid out as "title: message", then the inner exception's ToString and the
    ''' stack trace on their own lines. An empty title leaves a leading ": ". Any error while
    ''' formatting is swallowed, so logging never throws back to the caller.
    ''' </summary>
    Public Shared Sub LogData(title As String, ex As Exception)

        Try
            If ex Is Nothing Then
                Exit Sub
            End If

            Dim sb As New System.Text.StringBuilder()

            sb.Append(ex.Message)

            If ex.InnerException IsNot Nothing Then
                sb.Append(vbNewLine).Append(ex.InnerException)
            End If

            If ex.StackTrace IsNot Nothing Then
                sb.Append(vbNewLine).Append(ex.StackTrace)
            End If

            Dim msg As String = String.Format("{0}: {1}", title, sb.ToString())

            LogData(msg)

        Catch exp As Exception

        End Try

    End Sub

    Public Shared Sub LogData(s As String, fname As String)

        Dim commonPath As String = GetCommonPath()
        Dim stream As FileStream
        Dim sWriter As StreamWriter = Nothing

        Try

            Dim path As String = IO.Path.Combine(commonPath, "ContactsClinic", fname)

            ' Waiting on the mutex before opening the file keeps lines from different writers from
            ' interleaving or clashing on the open.
            mutexFile = LogMutex.mutexFile
            mutexFile.WaitOne()

            stream = New FileStream(path, FileMode.Append, FileAccess.Write)
            sWriter = New StreamWriter(stream)
            sWriter.BaseStream.Seek(0, SeekOrigin.[End])
            ' Each line reads "<current time> <product name>:<message>".
            sWriter.WriteLine(String.Format("{0} {1}:{2}", Now, My.Application.Info.ProductName, s))
            sWriter.Close()

        Catch ex As Exception

            ' Closes the writer when the write fails part way, so the file handle is not left
            ' open.
            If sWriter IsNot Nothing Then
                sWriter.Close()
            End If

        Finally

            mutexFile.ReleaseMutex()

        End Try
    End Sub

    ''' <summary>
    ''' Builds six characters, each drawn from 36 symbols, giving 36^6 = 2,176,782,336 possible IDs.
    ''' On an exception it logs it and returns Nothing.
    ''' </summary>
    Public Shared Function GetUniqueAlphaNumericID() As String

        Dim id As String = String.Empty

        Try

            'This string contains all the numbers plus letters from A to Z
            Dim _ValidCharacters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
            Dim _MaxSize As Short = CShort(_ValidCharacters.Length)
            Dim _MinNum As Integer = 0


            'Now you can query the random object as many times as 
            'you want, from zero to _MaxSize


            'A 6 letter/digit string built at random

            Dim sb As New System.Text.StringBuilder()

            For i As Integer = 1 To 6

                ' Next excludes its upper bound, so r runs from 0 to 35 and is always a valid
                ' index into the 36 characters.
                Dim r As Integer = _SharedRnd.[Next](_MinNum, CInt(_MaxSize))

                sb.Append(_ValidCharacters.Substring(r, 1))

            Next

            id = sb.ToString()

            Return id

        Catch ex As Exception

            LogData(ex)

        End Try

    End Function

    ''' <summary>
    ''' Errors are swallowed, so the folder may still be missing after the call.
    ''' </summary>
    Public Shared Sub CreateDir(path As String)

        ' If the directory doesn't exist then create it.
        Try

            If Not Directory.Exists(path) Then

                Directory.CreateDirectory(path)

            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Shared Function CBit(val As Boolean?) As Integer

        If Not val.HasValue Then
            Return 0
        End If

        ' Nothing or False gives 0, and True gives 1.
        Return IIf(val.Value, 1, 0)
    End Function

    Public Shared Function CBoolean(val As Integer?) As Boolean

        If Not val.HasValue Then
            Return False
        End If

        ' Only exactly 1 maps to True, so 2 or -1 give False.
        Dim b = val.Value = 1
        Return IIf(b, True, False)

    End Function

    Public Shared Function CBoolean(val As String) As Boolean

        If val Is Nothing Then
            Return False
        End If

        ' Option Compare Text already makes this comparison case-insensitive. A value with
        ' surrounding spaces, such as " true", still gives False.
        Dim b = val.ToLower() = "true"

        Return IIf(b, True, False)

    End Function

    Public Shared Function IsDirectoryWritable(dirPath As String, Optional throwIfFails As Boolean = False) As Boolean

        Try

            ' Creates a randomly named file with DeleteOnClose, so the probe file is removed once
            ' it is disposed.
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
        ' The "s" pattern is sortable and culture-independent. A time of 2:05:09 PM appears as
        ' "T14:05:09", with no offset.
        Return dt.ToString("s")
    End Function

End Class

Friend Class LogMutex
    ''' <summary>
    ''' A named system mutex, created unowned, which lets separate processes share the lock.
    ''' </summary>
    Public Shared mutexFile As New Mutex(False, "LogMutex")
End Class
