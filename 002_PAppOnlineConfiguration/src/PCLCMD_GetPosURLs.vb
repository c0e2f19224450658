' Sends the GetPosUrls command. processCommand has PrepareCommandXML build a pAppCommand document
' with header, data and error tables, then posts it to the given URL and returns the reply text as
' received, since parseResponse does nothing. All values the request needs arrive as arguments,
' except the host address, which comes from Config2.ClientIP.
Imports SynXML
Public Class PCLCMD_GetPosURLs : Inherits I_PCLCMD

    Public Overrides ReadOnly Property CommandName() As String
        Get
            Return "GetPosUrls"
        End Get
    End Property

    Public Overrides Sub parseResponse(ByVal cmdXML As String)

    End Sub


    ''' <summary>
    ''' This is a new overload, not an override, so the base processCommand overloads still return
    ''' an empty string. Expect100Continue is switched off through ServicePointManager, which
    ''' affects the whole process, before the XML is posted.
    ''' </summary>
    Public Function processCommand(ByVal sXSDFileURL As String, ByVal PostUrl As String, ByVal userId As String, ByVal pwd As String, ByVal reqFor As String, ByVal ConfVer As String, ByVal clientMachineId As String) As String
        Dim sReturnXML As String
        Dim cmdXML As String = String.Empty
        sReturnXML = String.Empty

        cmdXML = PrepareCommandXML(sXSDFileURL, userId, pwd, reqFor, ConfVer, clientMachineId)
        System.Net.ServicePointManager.Expect100Continue = False
        sReturnXML = Transform.PostXML(PostUrl, cmdXML)


        Return sReturnXML
    End Function

#Region "Prepare Command"

    ''' <summary>
    ''' Create XML Dataset that needs to be sent to the Command
    ''' </summary>
    Private Function PrepareCommandXML(ByVal sXSDFileURL As String, ByVal userId As String, ByVal pwd As String, ByVal reqFor As String, ByVal confVer As String, ByVal clientMachineId As String) As String
        Dim ds As New DataSet
        Dim dtHeaderInformation, dtErrorInformation As DataTable
        Dim sXMLString As String = String.Empty
        ds.DataSetName = "pAppCommand"
        ' The header cells taken from Config2 are replaced with the caller's machine id, user and
        ' password. The IPAddress cell keeps Config2.ClientIP.
        dtHeaderInformation = GetHeaderInformation(CommandName)
        dtHeaderInformation.Rows(0).Item("ClientMachineId") = clientMachineId
        dtHeaderInformation.Rows(0).Item("UserId") = userId

        dtHeaderInformation.Rows(0).Item("Password") = pwd
        ds.Tables.Add(dtHeaderInformation)
        ' Tables are renamed after they are added because their names become element names in
        ' GetXml. The index 2 below depends on header, Data and Error being added in exactly that
        ' order.
        ds.Tables(0).TableName = "HeaderInformation"

        ds.Tables.Add("Data")

        ds.Tables("Data").Columns.Add("RequestFor", System.Type.GetType("System.String"))
        ds.Tables("Data").Columns.Add("ConfigVersion", GetType(System.String))
        ds.Tables("Data").Rows.Add()

        ds.Tables("Data").Rows(0).Item("RequestFor") = reqFor
        ds.Tables("Data").Rows(0).Item("ConfigVersion") = confVer

        dtErrorInformation = GetErrorInformation(0, "")
        ds.Tables.Add(dtErrorInformation)
        ds.Tables(2).TableName = "Error"

        sXMLString = ds.GetXml()

        ' The schema file name is appended to the base given by the caller, so a base of x becomes
        ' x/PCL_GetPendingOrders.xsd.
        sXSDFileURL = sXSDFileURL & "/PCL_GetPendingOrders.xsd"

        ' GetXml writes the root as a bare pAppCommand start tag. This Replace turns that tag into
        ' one that declares the XML Schema instance namespace and the schema location, and if the
        ' root text differs, nothing is replaced.
        sXMLString = sXMLString.Replace("<pAppCommand>", "<pAppCommand xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:noNamespaceSchemaLocation = """ & sXSDFileURL & """>")

        Return sXMLString
    End Function
#End Region
End Class
