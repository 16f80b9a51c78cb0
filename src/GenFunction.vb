Imports System.IO
Imports System.Web.Hosting

Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>The site's shared functions: AddToLogFile is the error log that every page writes to.</summary>
    Public Class GenFunction

        Private Shared ReadOnly LogLock As New Object

        ''' <summary>
        ''' Appends one dated entry to App_Data/ErrorLog.txt, making the folder if missing: the
        ''' message, the two strings where not empty, and the exception.
        ''' </summary>
        Public Sub AddToLogFile(ByVal Message As String, ByVal ex As Exception, ByVal Detail1 As String, ByVal Detail2 As String)
            Dim folder As String = HostingEnvironment.MapPath("~/App_Data")
            Dim entry As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & Message & vbCrLf
            For Each detail As String In New String() {Detail1, Detail2}
                If Not String.IsNullOrEmpty(detail) Then entry &= detail & vbCrLf
            Next
            If ex IsNot Nothing Then entry &= ex.ToString() & vbCrLf
            SyncLock LogLock
                Directory.CreateDirectory(folder)
                File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), entry & vbCrLf)
            End SyncLock
        End Sub
    End Class
End Namespace
