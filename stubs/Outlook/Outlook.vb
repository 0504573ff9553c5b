' Stand-in for Microsoft Outlook (Microsoft.Office.Interop.Outlook), a host program that is not
' here. Only what MelreTo calls. Send writes the message as one text file into the outbox folder:
' the environment variable MELRETO_OUTBOX, by default the folder Outbox in the current directory.
Imports System.Collections.Generic
Imports System.IO

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
    End Enum

    Public Interface _Application
        Function CreateItem(ItemType As OlItemType) As Object
    End Interface

    Public Class ApplicationClass
        Implements _Application

        Public Function CreateItem(ItemType As OlItemType) As Object Implements _Application.CreateItem
            ' This stub gives a mail item whatever ItemType asks for, while Outlook makes an item
            ' of the type named.
            Return New _MailItem()
        End Function
    End Class

    Public Class Attachment
        Public Property PathName As String
        Public Property DisplayName As String
    End Class

    Public Class Attachments
        Inherits List(Of Attachment)

        ''' <summary>
        ''' This stub ignores Type and Position; Outlook uses them for the kind of attachment and
        ''' its place in the body.
        ''' </summary>
        Public Overloads Function Add(Source As Object, Optional Type As Object = Nothing, Optional Position As Object = Nothing, Optional DisplayName As Object = Nothing) As Attachment
            Dim caminho As String = Path.GetFullPath(CStr(Source))
            If Not File.Exists(caminho) Then
                Throw New FileNotFoundException("Cannot find this file. Verify the path and file name are correct.", caminho)
            End If
            Dim anexo As New Attachment With {.PathName = caminho, .DisplayName = If(CStr(DisplayName), Path.GetFileName(caminho))}
            MyBase.Add(anexo)
            Return anexo
        End Function
    End Class

    Public Class _MailItem
        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public Property [To] As String = ""
        Public Property CC As String = ""
        Public ReadOnly Property Attachments As New Attachments()

        Public Sub Send()
            If String.IsNullOrWhiteSpace([To]) AndAlso String.IsNullOrWhiteSpace(CC) Then
                Throw New InvalidOperationException("There must be at least one name or contact group in the To, Cc, or Bcc box.")
            End If
            Dim pasta As String = If(Environment.GetEnvironmentVariable("MELRETO_OUTBOX"), "Outbox")
            Directory.CreateDirectory(pasta)
            Using saida As New StreamWriter(Path.Combine(pasta, DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Guid.NewGuid().ToString("N") & ".txt"))
                saida.WriteLine("To: " & [To])
                saida.WriteLine("CC: " & CC)
                saida.WriteLine("Subject: " & Subject)
                For Each anexo As Attachment In Attachments
                    saida.WriteLine("Attachment: " & anexo.DisplayName & " <" & anexo.PathName & ">")
                Next
                saida.WriteLine()
                saida.Write(Body)
            End Using
        End Sub
    End Class
End Namespace
