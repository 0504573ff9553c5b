Imports System.Data.SqlClient
Imports System.ServiceProcess
Module IniciarSQL
    Dim logado As Boolean
    ''' <summary>
    ''' Built once, when the module is first used. Settings changed later are not picked up.
    ''' </summary>
    Dim strCon As String = "server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco & "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & ""
    Dim con As New SqlConnection(strCon)
    Dim Cmd As SqlCommand
    Dim dr As SqlDataReader
    Dim versaoAtualBanco As String = "01.01.0002"
    Dim resultado As MsgBoxResult
    Dim incluindo As Boolean
    Dim strCmdSalvar As String

    Dim mySC As New ServiceController("MSSQLSERVER")

    Public Function teste()
        If (mySC.Status.Equals(ServiceControllerStatus.Stopped) Or mySC.Status.Equals(ServiceControllerStatus.StopPending)) Then
            ' Start the service if the current status is stopped.

            Try
                ' Start the service, and wait until its status is "Running".
                mySC.Start()
                ' No timeout is given, so this blocks until the service reports Running.
                mySC.WaitForStatus(ServiceControllerStatus.Running)

            Catch ex As Exception

            Finally

            End Try

        End If
        Return False
    End Function

    Private Function abrirSQL()

        Dim myService As ServiceController
        myService = New ServiceController("MSSQLSERVER")

        ' Stopped or StopPending leads to Start. Any other status, including Running or
        ' StartPending, leaves the service as it is.
        If (myService.Status.Equals(ServiceControllerStatus.Stopped) Or myService.Status.Equals(ServiceControllerStatus.StopPending)) Then
            ' Start the service if the current status is stopped.
            myService.Start()

            MsgBox("Stop")

        Else

            ' The service is not stopped, so it is left as it is.

            MsgBox("Start")

        End If

        Return True
    End Function

    Public Function CarregarBancosEncontrados()
        ' No database is named here, so opening this only shows that the server answers and
        ' accepts the saved login. True means the open succeeded.
        Dim conLocal As New SqlConnection("server = " & My.Settings.Local_Servidor & "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & "")
        Try
            conLocal.Open()
            Return True
        Catch

            Return False
        Finally
            ' Runs even after a Return, so the connection is released on both outcomes.
            conLocal.Dispose()
        End Try
    End Function

End Module
