''' <summary>
''' Holds the program's configuration in shared fields, so one set of values serves the whole
''' process, and moves those values to and from a settings XML file under
''' CommonClass2.GetDataStartupPath. Fill copies the first row of a loaded DataSet into the
''' properties. Update rewrites the first row of the existing file from the properties, and
''' SaveConfigSettings writes a new file from a dataset built by CommonClass2. Connection, printer
''' and timing values pass through EncryptString128Bit and DecryptString128Bit with the C drive
''' serial number as the second argument, while the receipt layout values are stored as plain text.
''' All three actions log and stop without changing anything when that serial comes back Nothing.
''' </summary>
Public Class Config2

#Region "Membership Variables"

    ' -----------------
    ' Configuration Settings
    ' -----------------
    Private Shared m_FileSavePath As String
    Private Shared m_UserId As String
    Private Shared m_Password As String
    Private Shared m_StopReceivingOrders As String
    Private Shared m_WTO As String
    Private Shared m_TotalTimeOut As String
    Private Shared m_PrinterStatusInterval As String
    Private Shared m_PollingInterval As String
    Private Shared m_PendingOrderInterval As String
    Private Shared m_StatusDisplayInterval As String
    Private Shared m_FlagOpenSettingForm As String
    Private Shared m_FlagAlwaysMaximized As String
    Private Shared m_PostUrl As String
    Private Shared m_XSLforPDF As String
    Private Shared m_XSLforHTML As String
    Private Shared m_XSDFileURL As String
    Private Shared m_AutoConfirm As String
    Private Shared m_AutoCheckOrders As String
    Private Shared m_HiddenMode As String
    Private Shared m_ConfigSavePath As String
    Private Shared m_DefaultPrinter As String

    'Set the default Printer port 
    Private Shared m_DefaultPrinterPort As String
    Private Shared m_DefaultPrinterDriver As String
    ''' <summary>
    ''' Saved and restored through the settings file. GetHeaderInformation does not read this field;
    ''' it takes the machine id straight from the disk serial.
    ''' </summary>
    Private Shared m_ClientMachineId As String
    Private Shared m_RestaurantName As String
    Private Shared m_NumOfCopies As String
#End Region

#Region "Admin Settings"
    ''' <summary>
    ''' Receipt layout defaults. These initial values stay in force until Fill finds a column of the
    ''' same name in the settings row, so a settings file without these columns still loads and
    ''' keeps these values.
    ''' </summary>
    Private Shared m_ReceiptFormat As String = "HTML"
    Private Shared m_XValueAmt As String = "210"
    Private Shared m_XValueMenuItemName As String = "30"
    Private Shared m_RectangleWidthXValueMenuItemName As String = "200"
    Private Shared m_SubTotal As String = "45"
    ''' <summary>
    ''' The default is a run of spaces rather than an empty string, and it stays in place unless the
    ''' loaded file has a NameOfThePerson column.
    ''' </summary>
    Private Shared m_NameOfThePerson As String = "                     "
    Private Shared m_CashTotalString As String = " : Total    "
    Private Shared m_LineAboveSubTotal As String = "--------------------------------------------------"
    Private Shared m_LineAboveCashTotal As String = "--------------------------------------------------"
    Private Shared m_LineBelowCashTotal As String = "--------------------------------------------------"
    ''' <summary>
    ''' Margins and orientation are held as text like every other setting, and Landscape defaults to
    ''' the word FALSE rather than a Boolean. Nothing in this class parses these values.
    ''' </summary>
    Private Shared m_LeftMargin As String = "0"
    Private Shared m_RightMargin As String = "0"
    Private Shared m_TopMargin As String = "10"
    Private Shared m_BottomMargin As String = "10"
    Private Shared m_Landscape As String = "FALSE"

    'Property Get and Set functions for all the above Admin settings variables.

    Public Shared Property ReceiptFormat() As String
        Get
            Return m_ReceiptFormat
        End Get
        Set(ByVal value As String)
            ' No validation: any string, Nothing included, is stored here and later written to the
            ' file as is by Update or SaveConfigSettings. Because the field is shared, one
            ' assignment changes the value for every caller in the process.
            m_ReceiptFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string. Code that turns it into a coordinate has to decide what to do with text
    ''' that is not a number.
    ''' </summary>
    Public Shared Property XValueAmt() As String
        Get
            Return m_XValueAmt
        End Get
        Set(ByVal value As String)
            m_XValueAmt = value
        End Set
    End Property

    Public Shared Property XValueMenuItemName() As String
        Get
            Return m_XValueMenuItemName
        End Get
        Set(ByVal value As String)
            m_XValueMenuItemName = value
        End Set
    End Property

    Public Shared Property RectangleWidthXValueMenuItemName() As String
        Get
            Return m_RectangleWidthXValueMenuItemName
        End Get
        Set(ByVal value As String)
            m_RectangleWidthXValueMenuItemName = value
        End Set
    End Property

    Public Shared Property SubTotal() As String
        Get
            Return m_SubTotal
        End Get
        Set(ByVal value As String)
            m_SubTotal = value
        End Set
    End Property
    Public Shared Property NameOfThePerson() As String
        Get
            Return m_NameOfThePerson
        End Get
        Set(ByVal value As String)
            m_NameOfThePerson = value
        End Set
    End Property

    Public Shared Property CashTotalString() As String
        Get
            Return m_CashTotalString
        End Get
        Set(ByVal value As String)
            m_CashTotalString = value
        End Set
    End Property

    Public Shared Property LineAboveSubTotal() As String
        Get
            Return m_LineAboveSubTotal
        End Get
        Set(ByVal value As String)
            m_LineAboveSubTotal = value
        End Set
    End Property

    Public Shared Property LineAboveCashTotal() As String
        Get
            Return m_LineAboveCashTotal
        End Get
        Set(ByVal value As String)
            m_LineAboveCashTotal = value
        End Set
    End Property

    Public Shared Property LineBelowCashTotal() As String
        Get
            Return m_LineBelowCashTotal
        End Get
        Set(ByVal value As String)
            m_LineBelowCashTotal = value
        End Set
    End Property

    Public Shared Property LeftMargin() As String
        Get
            Return m_LeftMargin
        End Get
        Set(ByVal value As String)
            m_LeftMargin = value
        End Set
    End Property

    Public Shared Property RightMargin() As String
        Get
            Return m_RightMargin
        End Get
        Set(ByVal value As String)
            m_RightMargin = value
        End Set
    End Property

    Public Shared Property TopMargin() As String
        Get
            Return m_TopMargin
        End Get
        Set(ByVal value As String)
            m_TopMargin = value
        End Set
    End Property

    Public Shared Property BottomMargin() As String
        Get
            Return m_BottomMargin
        End Get
        Set(ByVal value As String)
            m_BottomMargin = value
        End Set
    End Property

    Public Shared Property Landscape() As String
        Get
            Return m_Landscape
        End Get
        Set(ByVal value As String)
            m_Landscape = value
        End Set
    End Property

#End Region

#Region "Membership Property"

    '    ' -----------------
    '    ' Configuration Settings
    '    ' -----------------
    Public Shared Property FileSavePath() As String
        Get
            Return m_FileSavePath
        End Get
        Set(ByVal value As String)
            m_FileSavePath = value
        End Set
    End Property

    ''' <summary>
    ''' GetHeaderInformation copies this value into the request header. PCLCMD_GetPosURLs then
    ''' overwrites that header cell with its own userId argument.
    ''' </summary>
    Public Shared Property UserId() As String
        Get
            Return m_UserId
        End Get
        Set(ByVal value As String)
            m_UserId = value
        End Set
    End Property

    ''' <summary>
    ''' Held in memory as plain text. It is encrypted only when Update or SaveConfigSettings writes
    ''' it to the file, and GetHeaderInformation copies it unencrypted into the header table.
    ''' </summary>
    Public Shared Property Password() As String
        Get
            Return m_Password
        End Get
        Set(ByVal value As String)
            m_Password = value
        End Set
    End Property

    Public Shared Property StopReceivingOrders() As String
        Get
            Return m_StopReceivingOrders
        End Get
        Set(ByVal value As String)
            m_StopReceivingOrders = value
        End Set
    End Property

    Public Shared Property WTO() As String
        Get
            Return m_WTO
        End Get
        Set(ByVal value As String)
            m_WTO = value
        End Set
    End Property

    ''' <summary>
    ''' Timeouts and intervals are stored as text. No unit or range is enforced here, so any
    ''' conversion and limit checking is left to the code that reads them.
    ''' </summary>
    Public Shared Property TotalTimeOut() As String
        Get
            Return m_TotalTimeOut
        End Get
        Set(ByVal value As String)
            m_TotalTimeOut = value
        End Set
    End Property

    Public Shared Property PrinterStatusInterval() As String
        Get
            Return m_PrinterStatusInterval
        End Get
        Set(ByVal value As String)
            m_PrinterStatusInterval = value
        End Set
    End Property

    Public Shared Property PollingInterval() As String
        Get
            Return m_PollingInterval
        End Get
        Set(ByVal value As String)
            m_PollingInterval = value
        End Set
    End Property

    Public Shared Property PendingOrderInterval() As String
        Get
            Return m_PendingOrderInterval
        End Get
        Set(ByVal value As String)
            m_PendingOrderInterval = value
        End Set
    End Property

    Public Shared Property StatusDisplayInterval() As String
        Get
            Return m_StatusDisplayInterval
        End Get
        Set(ByVal value As String)
            m_StatusDisplayInterval = value
        End Set
    End Property

    Public Shared Property FlagOpenSettingForm() As String
        Get
            Return m_FlagOpenSettingForm
        End Get
        Set(ByVal value As String)
            m_FlagOpenSettingForm = value
        End Set
    End Property

    Public Shared Property FlagAlwaysMaximized() As String
        Get
            Return m_FlagAlwaysMaximized
        End Get
        Set(ByVal value As String)
            m_FlagAlwaysMaximized = value
        End Set
    End Property

    Public Shared Property PostUrl() As String
        Get
            Return m_PostUrl
        End Get
        Set(ByVal value As String)
            m_PostUrl = value
        End Set
    End Property



    Public Shared Property XSLforPDF() As String
        Get
            Return m_XSLforPDF
        End Get
        Set(ByVal value As String)
            m_XSLforPDF = value
        End Set
    End Property

    Public Shared Property XSLforHTML() As String
        Get
            Return m_XSLforHTML
        End Get
        Set(ByVal value As String)
            m_XSLforHTML = value
        End Set
    End Property

    Public Shared Property XSDFileURL() As String
        Get
            Return m_XSDFileURL
        End Get
        Set(ByVal value As String)
            m_XSDFileURL = value
        End Set
    End Property

    ''' <summary>
    ''' Persisted under the column AUTO_CONFIRM, not under the property name, and AutoCheckOrders
    ''' and HiddenMode likewise use upper-case column names. Renaming one of these columns means
    ''' changing Update, Fill and SaveConfigSettings together.
    ''' </summary>
    Public Shared Property AutoConfirm() As String
        Get
            Return m_AutoConfirm
        End Get
        Set(ByVal value As String)
            m_AutoConfirm = value
        End Set
    End Property

    Public Shared Property AutoCheckOrders() As String
        Get
            Return m_AutoCheckOrders
        End Get
        Set(ByVal value As String)
            m_AutoCheckOrders = value
        End Set
    End Property

    Public Shared Property HiddenMode() As String
        Get
            Return m_HiddenMode
        End Get
        Set(ByVal value As String)
            m_HiddenMode = value
        End Set
    End Property

    Public Shared Property ConfigSavePath() As String
        Get
            Return m_ConfigSavePath
        End Get
        Set(ByVal value As String)
            m_ConfigSavePath = value
        End Set
    End Property

    Public Shared Property DefaultPrinter() As String
        Get
            Return m_DefaultPrinter
        End Get
        Set(ByVal value As String)
            m_DefaultPrinter = value
        End Set
    End Property

    Public Shared Property DefaultPrinterPort() As String
        Get
            Return m_DefaultPrinterPort
        End Get
        Set(ByVal value As String)
            m_DefaultPrinterPort = value
        End Set
    End Property

    Public Shared Property DefaultPrinterDriver() As String
        Get
            Return m_DefaultPrinterDriver
        End Get
        Set(ByVal value As String)
            m_DefaultPrinterDriver = value
        End Set
    End Property

    ''' <summary>
    ''' Computed on every read, not stored. It resolves the local host name through DNS and returns
    ''' the first entry of the address list, so the result can be IPv4 or IPv6 depending on the
    ''' order the resolver returns. An empty list makes the index throw. Update and
    ''' SaveConfigSettings write this value to the file, but Fill never reads it back because there
    ''' is no setter.
    ''' </summary>
    Public Shared ReadOnly Property ClientIP() As String
        Get
            Return System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList(0).ToString()
        End Get
    End Property

    Public Shared Property RestaurantName() As String
        Get
            Return m_RestaurantName
        End Get
        Set(ByVal value As String)
            m_RestaurantName = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as text like the other settings, so callers must convert it to a copy count
    ''' themselves.
    ''' </summary>
    Public Shared Property NumOfCopies() As String
        Get
            Return m_NumOfCopies
        End Get
        Set(ByVal value As String)
            m_NumOfCopies = value
        End Set
    End Property

    Public Shared Property ClientMachineId() As String
        Get
            Return m_ClientMachineId
        End Get
        Set(ByVal value As String)
            m_ClientMachineId = Value
        End Set
    End Property

#End Region

#Region "Actions"

    ''' <summary>
    ''' Rewrites the settings file in place. It reads the file into a DataSet, overwrites the first
    ''' row of the first table with the current property values and writes the whole set back to the
    ''' same path, so any other tables, rows and columns come through unchanged. The file must
    ''' already exist and hold a row with every column assigned below: ReadXml throws on a missing
    ''' file, Rows(0) throws on an empty table, and the DataRow indexer throws on an unknown column.
    ''' </summary>
    Public Shared Sub Update()
        Dim dsTemp As New DataSet()
        Dim dr As DataRow
        Dim sDiskSerialNo As String

        dsTemp.ReadXml(CommonClass2.GetDataStartupPath & "\Config2\ConfigSettings.xml")

        ' Only the first row is edited, because Fill reads this same row and no other.
        dr = dsTemp.Tables(0).Rows(0)
        ' The serial of drive C is the second argument to every EncryptString128Bit call below and
        ' to DecryptString128Bit in Fill. Values round-trip only when both sides get the same
        ' serial.
        sDiskSerialNo = CommonClass2.GetHardDiskSerialNo("C")


        ' In VB, comparing a String to Nothing with = is also true for an empty string, so an
        ' empty serial aborts here as well. The method logs and returns before any column is
        ' touched, and the file stays as it was.
        If sDiskSerialNo = Nothing Then
            dsTemp = Nothing
            CommonClass2.UpdateErrorLog("Failed to get Machine Id: Update_Config")
            Exit Sub
        End If


        ' Column names match the property names except AUTO_CONFIRM, AUTO_CHECK_ORDERS and
        ' HIDDEN_MODE. Each assignment writes a separate column, so the order of the lines does
        ' not matter.
        dr("FileSavePath") = CommonClass2.EncryptString128Bit(FileSavePath, sDiskSerialNo)
        dr("UserId") = CommonClass2.EncryptString128Bit(UserId, sDiskSerialNo)
        dr("Password") = CommonClass2.EncryptString128Bit(Password, sDiskSerialNo)
        dr("StopReceivingOrders") = CommonClass2.EncryptString128Bit(StopReceivingOrders, sDiskSerialNo)
        dr("WTO") = CommonClass2.EncryptString128Bit(WTO, sDiskSerialNo)
        dr("TotalTimeOut") = CommonClass2.EncryptString128Bit(TotalTimeOut, sDiskSerialNo)
        dr("PrinterStatusInterval") = CommonClass2.EncryptString128Bit(PrinterStatusInterval, sDiskSerialNo)
        dr("PollingInterval") = CommonClass2.EncryptString128Bit(PollingInterval, sDiskSerialNo)
        dr("PendingOrderInterval") = CommonClass2.EncryptString128Bit(PendingOrderInterval, sDiskSerialNo)
        dr("StatusDisplayInterval") = CommonClass2.EncryptString128Bit(StatusDisplayInterval, sDiskSerialNo)
        dr("FlagOpenSettingForm") = CommonClass2.EncryptString128Bit(FlagOpenSettingForm, sDiskSerialNo)
        dr("FlagAlwaysMaximized") = CommonClass2.EncryptString128Bit(FlagAlwaysMaximized, sDiskSerialNo)
        dr("PostUrl") = CommonClass2.EncryptString128Bit(PostUrl, sDiskSerialNo)
        dr("XSLforPDF") = CommonClass2.EncryptString128Bit(XSLforPDF, sDiskSerialNo)
        dr("XSLforHTML") = CommonClass2.EncryptString128Bit(XSLforHTML, sDiskSerialNo)
        dr("XSDFileURL") = CommonClass2.EncryptString128Bit(XSDFileURL, sDiskSerialNo)
        dr("AUTO_CONFIRM") = CommonClass2.EncryptString128Bit(AutoConfirm, sDiskSerialNo)
        dr("AUTO_CHECK_ORDERS") = CommonClass2.EncryptString128Bit(AutoCheckOrders, sDiskSerialNo)
        dr("HIDDEN_MODE") = CommonClass2.EncryptString128Bit(HiddenMode, sDiskSerialNo)
        dr("ConfigSavePath") = CommonClass2.EncryptString128Bit(ConfigSavePath, sDiskSerialNo)
        dr("DefaultPrinter") = CommonClass2.EncryptString128Bit(DefaultPrinter, sDiskSerialNo)

        'set The default Printer Port and Printer Driver
        dr("DefaultPrinterPort") = CommonClass2.EncryptString128Bit(DefaultPrinterPort, sDiskSerialNo)
        dr("DefaultPrinterDriver") = CommonClass2.EncryptString128Bit(DefaultPrinterDriver, sDiskSerialNo)

        ' ClientIP is resolved again at this point, so the file records the host address at the
        ' time of the save.
        dr("ClientIP") = CommonClass2.EncryptString128Bit(ClientIP, sDiskSerialNo)
        ''set client machine Id
        dr("ClientMachineId") = CommonClass2.EncryptString128Bit(ClientMachineId, sDiskSerialNo)

        dr("RestaurantName") = CommonClass2.EncryptString128Bit(RestaurantName, sDiskSerialNo)
        dr("NumOfCopies") = CommonClass2.EncryptString128Bit(NumOfCopies, sDiskSerialNo)

        'Saving the Admin Settings.

        dr("ReceiptFormat") = ReceiptFormat
        ' Layout values go in unencrypted, which matches Fill's direct assignment of them. Unlike
        ' SaveConfigSettings, this method adds no missing columns, so each of these columns must
        ' already exist in the file.
        dr("XValueAmt") = XValueAmt
        dr("XValueMenuItemName") = XValueMenuItemName
        dr("RectangleWidthXValueMenuItemName") = RectangleWidthXValueMenuItemName
        dr("SubTotal") = SubTotal
        dr("NameOfThePerson") = NameOfThePerson
        dr("CashTotalString") = CashTotalString
        dr("LineAboveSubTotal") = LineAboveSubTotal
        dr("LineAboveCashTotal") = LineAboveCashTotal
        dr("LineBelowCashTotal") = LineBelowCashTotal
        dr("LeftMargin") = LeftMargin
        dr("RightMargin") = RightMargin
        dr("TopMargin") = TopMargin
        dr("BottomMargin") = BottomMargin
        dr("Landscape") = Landscape

        ' AcceptChanges marks the edited row as Unchanged. WriteXml with only a path writes the
        ' current data without a schema, so on the next load ReadXml infers the columns from the
        ' elements in the file, all as strings.
        dsTemp.AcceptChanges()
        dsTemp.WriteXml(CommonClass2.GetDataStartupPath & "\Config2\ConfigSettings.xml")

        dsTemp = Nothing
    End Sub


    ''' <summary>
    ''' Loads settings from the first row of the first table. With no tables, no rows or no disk
    ''' serial, it returns without changing anything. Every encrypted column must be present or the
    ''' indexer throws. The layout columns are optional and keep their current values when missing.
    ''' </summary>
    Public Shared Sub Fill(ByVal xdsConfigSettings As DataSet)

        If xdsConfigSettings.Tables.Count > 0 Then
            If xdsConfigSettings.Tables(0).Rows.Count > 0 Then

                Dim dr As DataRow
                dr = xdsConfigSettings.Tables(0).Rows(0)

                Dim sDiskSerialNo As String

                'Getting Hard disk serial number
                sDiskSerialNo = CommonClass2.GetHardDiskSerialNo("C")

                ' Returning here leaves every property at its previous value. The log entry is the
                ' only record that loading stopped.
                If sDiskSerialNo = Nothing Then
                    CommonClass2.UpdateErrorLog("Failed to get Machine Id: Fill Config2")
                    Exit Sub
                End If


                ' Each column's Object value goes to DecryptString128Bit with the same drive
                ' serial that Update and SaveConfigSettings used for encryption. The setter stores
                ' the decrypted result without further checks.
                FileSavePath = CommonClass2.DecryptString128Bit(dr("FileSavePath"), sDiskSerialNo)
                UserId = CommonClass2.DecryptString128Bit(dr("UserId"), sDiskSerialNo)
                Password = CommonClass2.DecryptString128Bit(dr("Password"), sDiskSerialNo)
                StopReceivingOrders = CommonClass2.DecryptString128Bit(dr("StopReceivingOrders"), sDiskSerialNo)
                WTO = CommonClass2.DecryptString128Bit(dr("WTO"), sDiskSerialNo)
                TotalTimeOut = CommonClass2.DecryptString128Bit(dr("TotalTimeOut"), sDiskSerialNo)
                PrinterStatusInterval = CommonClass2.DecryptString128Bit(dr("PrinterStatusInterval"), sDiskSerialNo)
                PollingInterval = CommonClass2.DecryptString128Bit(dr("PollingInterval"), sDiskSerialNo)
                PendingOrderInterval = CommonClass2.DecryptString128Bit(dr("PendingOrderInterval"), sDiskSerialNo)
                StatusDisplayInterval = CommonClass2.DecryptString128Bit(dr("StatusDisplayInterval"), sDiskSerialNo)
                FlagOpenSettingForm = CommonClass2.DecryptString128Bit(dr("FlagOpenSettingForm"), sDiskSerialNo)
                FlagAlwaysMaximized = CommonClass2.DecryptString128Bit(dr("FlagAlwaysMaximized"), sDiskSerialNo)
                PostUrl = CommonClass2.DecryptString128Bit(dr("PostUrl"), sDiskSerialNo)
                XSLforPDF = CommonClass2.DecryptString128Bit(dr("XSLforPDF"), sDiskSerialNo)
                XSLforHTML = CommonClass2.DecryptString128Bit(dr("XSLforHTML"), sDiskSerialNo)
                XSDFileURL = CommonClass2.DecryptString128Bit(dr("XSDFileURL"), sDiskSerialNo)
                ' These three settings are read from the upper-case column names that Update and
                ' SaveConfigSettings write.
                AutoConfirm = CommonClass2.DecryptString128Bit(dr("AUTO_CONFIRM"), sDiskSerialNo)
                AutoCheckOrders = CommonClass2.DecryptString128Bit(dr("AUTO_CHECK_ORDERS"), sDiskSerialNo)
                HiddenMode = CommonClass2.DecryptString128Bit(dr("HIDDEN_MODE"), sDiskSerialNo)
                ConfigSavePath = CommonClass2.DecryptString128Bit(dr("ConfigSavePath"), sDiskSerialNo)
                DefaultPrinter = CommonClass2.DecryptString128Bit(dr("DefaultPrinter"), sDiskSerialNo)

                'Setting the default Port number value and Printer Driver
                DefaultPrinterPort = CommonClass2.DecryptString128Bit(dr("DefaultPrinterPort"), sDiskSerialNo)
                DefaultPrinterDriver = CommonClass2.DecryptString128Bit(dr("DefaultPrinterDriver"), sDiskSerialNo)

                ' The machine id comes from the file, not from the current disk serial, so it
                ' holds whatever value was last saved.
                ClientMachineId = CommonClass2.DecryptString128Bit(dr("ClientMachineId"), sDiskSerialNo)
                RestaurantName = CommonClass2.DecryptString128Bit(dr("RestaurantName"), sDiskSerialNo)
                NumOfCopies = CommonClass2.DecryptString128Bit(dr("NumOfCopies"), sDiskSerialNo)

                'Loading the modified Admin settings values.

                If dr.Table.Columns.Contains("ReceiptFormat") Then
                    ' Each layout value is optional. When its column is absent, the field keeps
                    ' its default or any value set earlier in the process, so running Fill on two
                    ' different files can leave the layout with a mix of values from both.
                    ReceiptFormat = dr("ReceiptFormat")
                End If

                If dr.Table.Columns.Contains("XValueAmt") Then
                    XValueAmt = dr("XValueAmt")
                End If

                If dr.Table.Columns.Contains("XValueMenuItemName") Then
                    XValueMenuItemName = dr("XValueMenuItemName")
                End If

                If dr.Table.Columns.Contains("RectangleWidthXValueMenuItemName") Then
                    RectangleWidthXValueMenuItemName = dr("RectangleWidthXValueMenuItemName")
                End If

                If dr.Table.Columns.Contains("SubTotal") Then
                    SubTotal = dr("SubTotal")
                End If

                If dr.Table.Columns.Contains("NameOfThePerson") Then
                    NameOfThePerson = dr("NameOfThePerson")
                End If

                If dr.Table.Columns.Contains("CashTotalString") Then
                    CashTotalString = dr("CashTotalString")
                End If

                If dr.Table.Columns.Contains("LineAboveSubTotal") Then
                    LineAboveSubTotal = dr("LineAboveSubTotal")
                End If

                If dr.Table.Columns.Contains("LineAboveCashTotal") Then
                    LineAboveCashTotal = dr("LineAboveCashTotal")
                End If

                If dr.Table.Columns.Contains("LineBelowCashTotal") Then
                    LineBelowCashTotal = dr("LineBelowCashTotal")
                End If

                If dr.Table.Columns.Contains("LeftMargin") Then
                    LeftMargin = dr("LeftMargin")
                End If

                If dr.Table.Columns.Contains("RightMargin") Then
                    RightMargin = dr("RightMargin")
                End If

                If dr.Table.Columns.Contains("TopMargin") Then
                    TopMargin = dr("TopMargin")
                End If

                If dr.Table.Columns.Contains("BottomMargin") Then
                    BottomMargin = dr("BottomMargin")
                End If

                If dr.Table.Columns.Contains("Landscape") Then
                    Landscape = dr("Landscape")
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' Writes a fresh settings file holding a single row, built on the dataset from
    ''' CreateConfigSettingsDataset. Unlike Update, it does not read the existing file, so any rows
    ''' or extra columns the file held are lost.
    ''' </summary>
    Public Shared Sub SaveConfigSettings()

        Dim ds As New DataSet
        Dim dr As DataRow
        Dim sClientMachineId As String

        ' The first table of this dataset must already contain every encrypted column assigned
        ' below, or the indexer throws. The layout columns are added further down if they are
        ' missing.
        ds = CommonClass2.CreateConfigSettingsDataset()
        ' NewRow creates a detached row shaped by this table. It joins the table only at Rows.Add
        ' below, and columns added to dr.Table before then also apply to this row.
        dr = ds.Tables(0).NewRow()

        ' Despite the variable name, this holds the drive C serial, which is the same value Update
        ' and Fill pass as their second argument.
        sClientMachineId = CommonClass2.GetHardDiskSerialNo("C")

        ' The method exits before anything is written, so any existing settings file is left
        ' untouched.
        If sClientMachineId = Nothing Then
            ds = Nothing
            CommonClass2.UpdateErrorLog("Failed to get Machine Id: Aborted Save_Config_Settings")
            Exit Sub
        End If

        dr("FileSavePath") = CommonClass2.EncryptString128Bit(FileSavePath, sClientMachineId)
        dr("UserId") = CommonClass2.EncryptString128Bit(UserId, sClientMachineId)
        dr("Password") = CommonClass2.EncryptString128Bit(Password, sClientMachineId)
        dr("StopReceivingOrders") = CommonClass2.EncryptString128Bit(StopReceivingOrders, sClientMachineId)
        dr("WTO") = CommonClass2.EncryptString128Bit(WTO, sClientMachineId)
        dr("TotalTimeOut") = CommonClass2.EncryptString128Bit(TotalTimeOut, sClientMachineId)
        dr("PrinterStatusInterval") = CommonClass2.EncryptString128Bit(PrinterStatusInterval, sClientMachineId)
        dr("PollingInterval") = CommonClass2.EncryptString128Bit(PollingInterval, sClientMachineId)
        dr("PendingOrderInterval") = CommonClass2.EncryptString128Bit(PendingOrderInterval, sClientMachineId)
        dr("StatusDisplayInterval") = CommonClass2.EncryptString128Bit(StatusDisplayInterval, sClientMachineId)
        dr("FlagOpenSettingForm") = CommonClass2.EncryptString128Bit(FlagOpenSettingForm, sClientMachineId)
        dr("FlagAlwaysMaximized") = CommonClass2.EncryptString128Bit(FlagAlwaysMaximized, sClientMachineId)
        dr("PostUrl") = CommonClass2.EncryptString128Bit(PostUrl, sClientMachineId)
        dr("XSLforPDF") = CommonClass2.EncryptString128Bit(XSLforPDF, sClientMachineId)
        dr("XSLforHTML") = CommonClass2.EncryptString128Bit(XSLforHTML, sClientMachineId)
        dr("XSDFileURL") = CommonClass2.EncryptString128Bit(XSDFileURL, sClientMachineId)
        dr("AUTO_CONFIRM") = CommonClass2.EncryptString128Bit(AutoConfirm, sClientMachineId)
        dr("AUTO_CHECK_ORDERS") = CommonClass2.EncryptString128Bit(AutoCheckOrders, sClientMachineId)
        dr("HIDDEN_MODE") = CommonClass2.EncryptString128Bit(HiddenMode, sClientMachineId)
        dr("ConfigSavePath") = CommonClass2.EncryptString128Bit(ConfigSavePath, sClientMachineId)
        dr("DefaultPrinter") = CommonClass2.EncryptString128Bit(DefaultPrinter, sClientMachineId)

        'set The default Printer Port values
        dr("DefaultPrinterPort") = CommonClass2.EncryptString128Bit(DefaultPrinterPort, sClientMachineId)
        dr("DefaultPrinterDriver") = CommonClass2.EncryptString128Bit(DefaultPrinterDriver, sClientMachineId)

        ' ClientIP is resolved at this moment, as in Update, and Fill does not read it back.
        dr("ClientIP") = CommonClass2.EncryptString128Bit(ClientIP, sClientMachineId)
        dr("ClientMachineId") = CommonClass2.EncryptString128Bit(ClientMachineId, sClientMachineId)
        dr("RestaurantName") = CommonClass2.EncryptString128Bit(RestaurantName, sClientMachineId)
        dr("NumOfCopies") = CommonClass2.EncryptString128Bit(NumOfCopies, sClientMachineId)

        '          Saving Admin Settings
        '          ----------------------

        If Not dr.Table.Columns.Contains("ReceiptFormat") Then
            ' Adding each layout column when it is missing makes this method work with whatever
            ' CreateConfigSettingsDataset returns. It also leaves the written file with every
            ' column that Update later assigns without checking.
            dr.Table.Columns.Add("ReceiptFormat")
        End If
        If Not dr.Table.Columns.Contains("XValueAmt") Then
            dr.Table.Columns.Add("XValueAmt")
        End If
        If Not dr.Table.Columns.Contains("XValueMenuItemName") Then
            dr.Table.Columns.Add("XValueMenuItemName")
        End If
        If Not dr.Table.Columns.Contains("RectangleWidthXValueMenuItemName") Then
            dr.Table.Columns.Add("RectangleWidthXValueMenuItemName")
        End If
        If Not dr.Table.Columns.Contains("SubTotal") Then
            dr.Table.Columns.Add("SubTotal")
        End If
        If Not dr.Table.Columns.Contains("NameOfThePerson") Then
            dr.Table.Columns.Add("NameOfThePerson")
        End If
        If Not dr.Table.Columns.Contains("CashTotalString") Then
            dr.Table.Columns.Add("CashTotalString")
        End If
        If Not dr.Table.Columns.Contains("LineAboveSubTotal") Then
            dr.Table.Columns.Add("LineAboveSubTotal")
        End If
        If Not dr.Table.Columns.Contains("LineAboveCashTotal") Then
            dr.Table.Columns.Add("LineAboveCashTotal")
        End If
        If Not dr.Table.Columns.Contains("LineBelowCashTotal") Then
            dr.Table.Columns.Add("LineBelowCashTotal")
        End If
        If Not dr.Table.Columns.Contains("LeftMargin") Then
            dr.Table.Columns.Add("LeftMargin")
        End If
        If Not dr.Table.Columns.Contains("RightMargin") Then
            dr.Table.Columns.Add("RightMargin")
        End If
        If Not dr.Table.Columns.Contains("TopMargin") Then
            dr.Table.Columns.Add("TopMargin")
        End If
        If Not dr.Table.Columns.Contains("BottomMargin") Then
            dr.Table.Columns.Add("BottomMargin")
        End If
        If Not dr.Table.Columns.Contains("Landscape") Then
            dr.Table.Columns.Add("Landscape")
        End If

        ' Layout values are stored unencrypted, as in Update, so Fill can copy them straight into
        ' the properties.
        dr("ReceiptFormat") = ReceiptFormat
        dr("XValueAmt") = XValueAmt
        dr("XValueMenuItemName") = XValueMenuItemName
        dr("RectangleWidthXValueMenuItemName") = RectangleWidthXValueMenuItemName
        dr("SubTotal") = SubTotal
        dr("NameOfThePerson") = NameOfThePerson
        dr("CashTotalString") = CashTotalString
        dr("LineAboveSubTotal") = LineAboveSubTotal
        dr("LineAboveCashTotal") = LineAboveCashTotal
        dr("LineBelowCashTotal") = LineBelowCashTotal
        dr("LeftMargin") = LeftMargin
        dr("RightMargin") = RightMargin
        dr("TopMargin") = TopMargin
        dr("BottomMargin") = BottomMargin
        dr("Landscape") = Landscape

        ' The row is appended only after every column is filled, and it goes into the table after
        ' any rows the created table already held.
        ds.Tables(0).Rows.Add(dr)
        ' Both AcceptChanges calls only commit row state. WriteXml writes the current data either
        ' way, without a schema.
        ds.Tables(0).AcceptChanges()

        ds.AcceptChanges()

        ' WriteXml replaces any file already at this path.
        ds.WriteXml(CommonClass2.GetDataStartupPath & "Config2\ConfigSettings.xml")
        ds = Nothing
    End Sub

#End Region

End Class
