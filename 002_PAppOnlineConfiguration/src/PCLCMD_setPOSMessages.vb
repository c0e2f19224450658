Imports System.Data
Public Class PCLCMD_setPOSMessages
    Inherits I_PCLCMD

    ''' <summary>
    ''' The kind of message posted; Orders.cs posts 24, 28 and 30 as plain numbers.
    ''' </summary>
    Public Enum MessageSendingStatus
        MENU_MAPPING_NOT_FOUND = 24
        INSERT_NEW_ZIPCODE_FAILED = 25
        INSERT_NEW_CUSTOMER = 26
        UPDATE_OLD_CUSTOMER_ADDRESS_AND_RESET_COUNT = 27
        ADELO_ORDER_RESENT = 28
        PAYMENT_TYPE_SELECTION_FAILED = 29
        FAILED_ADELO_ORDER_INSERTION = 30
    End Enum

    Public Overrides ReadOnly Property CommandName() As String
        Get
            Return "setPOSMessages"
        End Get
    End Property

    ''' <summary>
    ''' Builds the confirmation XML, posts it to PostUrl and returns that same XML to the caller;
    ''' the result of the post is not used here. ErrNum narrows from Long to Integer on the way to
    ''' PrepareXML, so a value outside Integer range throws an OverflowException.
    ''' </summary>
    Public Overloads Function processCommand(ByVal PostUrl As String, ByVal ErrNum As Long, ByVal ErrMess As String, ByVal iOrderId As Long, ByVal sConfirmStatus As String, Optional ByVal sConfirmationCode As String = "") As String
        Dim sXML As String = String.Empty

        sXML = PrepareXML(ErrNum, ErrMess, iOrderId, sConfirmStatus, sConfirmationCode)
        SynXML.Transform.PostXML(PostUrl, sXML)
        Return sXML
    End Function

    Private Function PrepareXML(ByVal ErrNum As Integer, ByVal ErrMess As String, ByVal iOrderId As Long, ByVal sConfirmStatus As String, Optional ByVal sConfirmationCode As String = "") As String

        Dim sXML As String = String.Empty 'Passed back out of this function

        Dim dsConfirmOrder As New DataSet
        Dim currentRow As DataRow
        Dim sXSDFileName As String = String.Empty
        Dim dtHeader As DataTable

        ' The DataSet name becomes the root element written by GetXml, which the root-tag
        ' replacement below depends on.
        dsConfirmOrder.DataSetName = "pAppCommand"

        dtHeader = I_PCLCMD.GetHeaderInformation(CommandName)
        dsConfirmOrder.Tables.Add(dtHeader)
        ' Index 0 is the header table because it was added first, and its table name sets the
        ' element name of each header row in the XML.
        dsConfirmOrder.Tables.Item(0).TableName = "HeaderInformation"


        dsConfirmOrder.Tables.Add("Data")


        ' The Data table gets exactly one row, and the order in which these columns are added
        ' fixes the order of its child elements.
        dsConfirmOrder.Tables(1).Columns.Add(New DataColumn("OrderId", Type.GetType("System.Int64")))
        dsConfirmOrder.Tables(1).Columns.Add(New DataColumn("ConfirmStatus", Type.GetType("System.String")))
        dsConfirmOrder.Tables(1).Columns.Add(New DataColumn("ConfirmationCode", Type.GetType("System.String")))


        currentRow = dsConfirmOrder.Tables(1).NewRow()
        currentRow.Item("OrderId") = iOrderId
        currentRow.Item("ConfirmStatus") = sConfirmStatus
        currentRow.Item("ConfirmationCode") = sConfirmationCode
        dsConfirmOrder.Tables(1).Rows.Add(currentRow)

        ' The error table is added third, so it is Tables(2) below.
        Dim dtErr As DataTable = I_PCLCMD.GetErrorInformation(ErrNum, ErrMess)
        dsConfirmOrder.Tables.Add(dtErr)
        dsConfirmOrder.Tables(2).TableName = "Error"

        ' GetXml writes the data with no schema and no XML declaration.
        sXML = dsConfirmOrder.GetXml()
        sXSDFileName = Config2.XSDFileURL & "/PCL_ConfirmOrder.xsd"
        ' Adds the schema-instance namespace and the XSD location to the root tag. The plain text
        ' match works because the DataSet has no namespace.
        sXML = sXML.Replace("<pAppCommand>", "<pAppCommand xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:noNamespaceSchemaLocation = """ & sXSDFileName & """>")
        Return sXML
    End Function

    ''' <summary>
    ''' Left empty, so any response to this command is ignored.
    ''' </summary>
    Public Overrides Sub parseResponse(ByVal cmdXML As String)
    End Sub

End Class
