''' <summary>
''' Data access of the POS program: builds one SqlCommand at a time and runs it on SQL Server.
''' The connection string is the calling program's connectionStrings entry named sys_ConData.
''' </summary>
Public Class sys_ConData

    Public Enum cmdType
        ''' <summary>A plain SQL text command.</summary>
        NewSQLs
    End Enum

    Dim cmd As SqlCommand

    Public Sub Add_NewCommand(ByVal sql As String, ByVal type As cmdType)
        cmd = New SqlCommand(sql)
        cmd.CommandType = CommandType.Text
    End Sub

    Public Sub Add_MyParametersCommand(ByVal name As String, ByVal type As SqlDbType, ByVal value As Object)
        cmd.Parameters.Add(name, type).Value = value
    End Sub

    Public Function Get_NewCommand() As SqlCommand
        Return cmd
    End Function

    Public Function ExecCommand_ReturnTable(ByVal command As SqlCommand) As DataTable
        Dim dt As New DataTable
        Using con As New SqlConnection(ConfigurationManager.ConnectionStrings("sys_ConData").ConnectionString)
            command.Connection = con
            Using da As New SqlDataAdapter(command)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

End Class
