Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Shared helpers of the settings: the program's folders, the C drive serial that keys the
''' settings, the error log and the 128-bit cipher (AES-128, the key an MD5 digest of the key text,
''' a fresh IV written before the cipher text, all of it in Base64).
''' </summary>
Public Class CommonClass2

    Public Shared Function GetHardDiskSerialNo(ByVal sDrive As String) As String
        Try
            Return CStr(CreateObject("Scripting.FileSystemObject").GetDrive(sDrive).SerialNumber)
        Catch ex As Exception
            UpdateErrorLog("GetHardDiskSerialNo: " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The program's own folder, ending with a path separator.
    ''' </summary>
    Public Shared Function GetDataStartupPath() As String
        Dim sPath As String = AppDomain.CurrentDomain.BaseDirectory
        If Not sPath.EndsWith(Path.DirectorySeparatorChar) Then sPath &= Path.DirectorySeparatorChar
        Return sPath
    End Function

    Public Shared Sub UpdateErrorLog(ByVal sMessage As String)
        File.AppendAllText(GetDataStartupPath() & "ErrorLog.txt", DateTime.Now.ToString() & " " & sMessage & Environment.NewLine)
    End Sub

    Private Shared Function CreateCipher(ByVal sKey As String) As RijndaelManaged
        Dim oCipher As New RijndaelManaged()
        oCipher.KeySize = 128
        oCipher.BlockSize = 128
        Using oMD5 As MD5 = MD5.Create()
            oCipher.Key = oMD5.ComputeHash(Encoding.UTF8.GetBytes(If(sKey, "")))
        End Using
        Return oCipher
    End Function

    Public Shared Function EncryptString128Bit(ByVal sText As String, ByVal sKey As String) As String
        Using oCipher As RijndaelManaged = CreateCipher(sKey)
            oCipher.GenerateIV()
            Dim bPlain() As Byte = Encoding.UTF8.GetBytes(If(sText, ""))
            Dim bCipher() As Byte = oCipher.CreateEncryptor().TransformFinalBlock(bPlain, 0, bPlain.Length)
            Dim bAll(oCipher.IV.Length + bCipher.Length - 1) As Byte
            oCipher.IV.CopyTo(bAll, 0)
            bCipher.CopyTo(bAll, oCipher.IV.Length)
            Return Convert.ToBase64String(bAll)
        End Using
    End Function

    ''' <summary>
    ''' Returns an empty string, and logs why, when the text is empty or was not written by
    ''' EncryptString128Bit with the same key.
    ''' </summary>
    Public Shared Function DecryptString128Bit(ByVal sText As String, ByVal sKey As String) As String
        If String.IsNullOrEmpty(sText) Then Return ""
        Try
            Using oCipher As RijndaelManaged = CreateCipher(sKey)
                Dim bAll() As Byte = Convert.FromBase64String(sText)
                Dim bIV(15) As Byte
                Array.Copy(bAll, bIV, 16)
                oCipher.IV = bIV
                Dim bPlain() As Byte = oCipher.CreateDecryptor().TransformFinalBlock(bAll, 16, bAll.Length - 16)
                Return Encoding.UTF8.GetString(bPlain)
            End Using
        Catch ex As Exception
            UpdateErrorLog("DecryptString128Bit: " & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The settings table with every column that SaveConfigSettings fills before it adds the
    ''' layout columns. The Config2 folder that the settings file goes into is made here.
    ''' </summary>
    Public Shared Function CreateConfigSettingsDataset() As DataSet
        Dim ds As New DataSet("ConfigSettings")
        Dim dt As DataTable = ds.Tables.Add("Settings")
        For Each sColumn As String In New String() {"FileSavePath", "UserId", "Password", "StopReceivingOrders", "WTO", "TotalTimeOut",
                "PrinterStatusInterval", "PollingInterval", "PendingOrderInterval", "StatusDisplayInterval", "FlagOpenSettingForm",
                "FlagAlwaysMaximized", "PostUrl", "XSLforPDF", "XSLforHTML", "XSDFileURL", "AUTO_CONFIRM", "AUTO_CHECK_ORDERS",
                "HIDDEN_MODE", "ConfigSavePath", "DefaultPrinter", "DefaultPrinterPort", "DefaultPrinterDriver", "ClientIP",
                "ClientMachineId", "RestaurantName", "NumOfCopies"}
            dt.Columns.Add(sColumn, GetType(String))
        Next
        Directory.CreateDirectory(GetDataStartupPath() & "Config2")
        Return ds
    End Function

End Class
