' Reads and writes settings and log files by relative path, so they go in the process's current
' directory. SaveConfig writes settings.inf through Utils.Encrypt, and LoadConfig reads that same
' file back through Utils.Decrypt.
Imports System.IO
Public Class IO

    Public Shared Function LoadConfig() As String
        Try
            Dim input As String
            Dim SR As New StreamReader("settings.inf")
            input = Utils.Decrypt(SR.ReadToEnd)
            SR.Close()
            Return input
        Catch ex As Exception
            ' Any failure, including a missing file, returns Nothing instead of throwing.
            Return Nothing
        End Try
    End Function

    Public Shared Function SaveConfig(ByVal strConfig As String) As Boolean
        Try
            Dim SW As New StreamWriter("settings.inf", False)
            SW.Write(Utils.Encrypt(strConfig))
            SW.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function SaveRawConfig(ByVal strConfig As String) As Boolean
        Try
            Dim SW As New StreamWriter("config.xml", False)
            SW.Write(strConfig)
            SW.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function StoreLog(ByVal strLog As String) As Boolean
        Try
            ' True opens in append mode, so each call adds one line to the existing log.
            Dim SW As New StreamWriter("mylog.txt", True)
            SW.WriteLine(strLog)
            SW.Close()
            Return True
        Catch ex As Exception

        End Try
    End Function

End Class
