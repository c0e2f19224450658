Imports System.IO
Imports System.Xml

Public Class CommandTests

    <Fact>
    Public Sub SetPOSMessagesPostsTheMessageXml()
        ' The schema location checked below is this value plus "/PCL_ConfirmOrder.xsd". Setting it
        ' here keeps the expectation fixed whatever earlier tests left in the shared Config2
        ' state.
        Config2.XSDFileURL = "http://xsd.example/base"
        Using oListener As New LoopbackListener("OK")
            Dim oCommand As New PCLCMD_setPOSMessages()
            ' Each argument is checked against its own element below. 28 and "Order saved" go
            ' under Error, and the Long 4711 appears as "4711" in Data/OrderId. The status and the
            ' confirmation code go under Data.
            oCommand.processCommand(oListener.Url, 28, "Order saved", 4711L, "Success", "C-9")
            ' Disposing joins the listener's worker thread, so PostedBody has been read before it
            ' is parsed here.
            oListener.Dispose()
            Dim oXml As New XmlDocument()
            oXml.LoadXml(oListener.PostedBody)
            Dim oRoot As XmlElement = oXml.DocumentElement
            Assert.Equal("pAppCommand", oRoot.Name)
            Assert.Equal("http://xsd.example/base/PCL_ConfirmOrder.xsd", oRoot.GetAttribute("xsi:noNamespaceSchemaLocation"))
            Assert.Equal("setPOSMessages", oRoot.SelectSingleNode("HeaderInformation/CommandName").InnerText)
            Assert.Equal("4711", oRoot.SelectSingleNode("Data/OrderId").InnerText)
            Assert.Equal("Success", oRoot.SelectSingleNode("Data/ConfirmStatus").InnerText)
            Assert.Equal("C-9", oRoot.SelectSingleNode("Data/ConfirmationCode").InnerText)
            Assert.Equal("28", oRoot.SelectSingleNode("Error/ErrorNumber").InnerText)
            Assert.Equal("Order saved", oRoot.SelectSingleNode("Error/ErrorDescription").InnerText)
        End Using
    End Sub

    <Fact>
    Public Sub GetPosURLsPostsTheRequestAndReturnsTheReplyUnchanged()
        Dim sReply As String = "<Urls><PostUrl>http://service.example/post</PostUrl></Urls>"
        Using oListener As New LoopbackListener(sReply)
            ' This command takes the schema base as its first argument rather than from Config2.
            ' The listener URL is the second argument, and the reply body must come back exactly
            ' as it was sent.
            Dim sResult As String = New PCLCMD_GetPosURLs().processCommand("http://xsd.example", oListener.Url, "user7", "pw7", "POS", "3", "machine-42")
            oListener.Dispose()
            Assert.Equal(sReply, sResult)
            Dim oXml As New XmlDocument()
            oXml.LoadXml(oListener.PostedBody)
            Dim oRoot As XmlElement = oXml.DocumentElement
            ' The schema is PCL_GetPendingOrders.xsd even though the command name is GetPosUrls,
            ' so this test pins both strings.
            Assert.Equal("http://xsd.example/PCL_GetPendingOrders.xsd", oRoot.GetAttribute("xsi:noNamespaceSchemaLocation"))
            Assert.Equal("GetPosUrls", oRoot.SelectSingleNode("HeaderInformation/CommandName").InnerText)
            Assert.Equal("user7", oRoot.SelectSingleNode("HeaderInformation/UserId").InnerText)
            Assert.Equal("machine-42", oRoot.SelectSingleNode("HeaderInformation/ClientMachineId").InnerText)
            Assert.Equal("POS", oRoot.SelectSingleNode("Data/RequestFor").InnerText)
            Assert.Equal("3", oRoot.SelectSingleNode("Data/ConfigVersion").InnerText)
        End Using
    End Sub

End Class
