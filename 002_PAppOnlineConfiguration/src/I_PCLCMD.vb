' Base type for commands exchanged with the server as XML. Each subclass supplies a command name
' and a response parser, and can add its own processCommand overloads; the base overloads return
' an empty string. The shared helpers build one-row header and error tables for a subclass to put
' into its request DataSet. They take the credentials and host address from Config2.
Imports SynXML
Public MustInherit Class I_PCLCMD

    Public MustOverride ReadOnly Property CommandName() As String
    Public MustOverride Sub parseResponse(ByVal cmdXML As String)

#Region "Shared Methods"
    Public Overridable Function processCommand() As String
        Return ""
    End Function

    Public Overridable Function processCommand(ByVal iOrderId As Int64, ByVal sStatus As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Values are read at call time: UserId and Password from Config2, IPAddress from
    ''' Config2.ClientIP, and ClientMachineId from the drive C serial. Config2.Fill must run first
    ''' for the credentials to hold loaded values. Callers may overwrite cells after the table is
    ''' returned.
    ''' </summary>
    Public Shared Function GetHeaderInformation(ByVal sCommandName As String) As DataTable
        Dim drNew As DataRow

        Dim dtHeaderInformation As New DataTable

        dtHeaderInformation.Columns.Add(New DataColumn("CommandName", System.Type.GetType("System.String")))
        dtHeaderInformation.Columns.Add(New DataColumn("IPAddress", System.Type.GetType("System.String")))
        dtHeaderInformation.Columns.Add(New DataColumn("ClientMachineId", System.Type.GetType("System.String")))
        dtHeaderInformation.Columns.Add(New DataColumn("UserId", System.Type.GetType("System.String")))
        dtHeaderInformation.Columns.Add(New DataColumn("Password", System.Type.GetType("System.String")))

        drNew = dtHeaderInformation.NewRow()
        drNew.Item("CommandName") = sCommandName
        drNew.Item("IPAddress") = Config2.ClientIP
        drNew.Item("ClientMachineId") = CommonClass2.GetHardDiskSerialNo("C")
        drNew.Item("UserId") = Config2.UserId
        drNew.Item("Password") = Config2.Password
        dtHeaderInformation.Rows.Add(drNew)
        Return dtHeaderInformation
    End Function

    ''' <summary>
    ''' Builds a one-row error table. PCLCMD_GetPosURLs passes 0 and an empty description when it
    ''' sends a request.
    ''' </summary>
    Public Shared Function GetErrorInformation(ByVal iErrorNumber As Integer, ByVal sErrorDescription As String) As DataTable
        Dim drNew As DataRow
        Dim dtErrorInformation As New DataTable
        dtErrorInformation.Columns.Add(New DataColumn("ErrorNumber", System.Type.GetType("System.Int64")))
        dtErrorInformation.Columns.Add(New DataColumn("ErrorDescription", System.Type.GetType("System.String")))
        drNew = dtErrorInformation.NewRow()
        drNew.Item("ErrorNumber") = iErrorNumber
        drNew.Item("ErrorDescription") = sErrorDescription
        dtErrorInformation.Rows.Add(drNew)
        Return dtErrorInformation
    End Function

#End Region

End Class
