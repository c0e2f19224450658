Imports System.IO

''' <summary>
''' The helpers that the order program calls on an instance. Where CommonClass2 has the member,
''' this class hands on to it; the table calls encrypt or decrypt every cell in place.
''' </summary>
Public Class CommonClass1

    Public Function GetDataStartupPath() As String
        Return CommonClass2.GetDataStartupPath()
    End Function

    ''' <summary>
    ''' The folder the ORDER folder goes into, ending with a path separator.
    ''' </summary>
    Public Function GetStartupPathForDataFiles() As String
        Return CommonClass2.GetDataStartupPath()
    End Function

    ''' <summary>
    ''' The folder of the menu, mapping and log files, without a trailing separator.
    ''' </summary>
    Public Function GetStartupPathForPosData() As String
        Return CommonClass2.GetDataStartupPath().TrimEnd(Path.DirectorySeparatorChar)
    End Function

    Public Function GetHardDiskSerialNo(ByVal sDrive As String) As String
        Return CommonClass2.GetHardDiskSerialNo(sDrive)
    End Function

    Public Function DecryptString128Bit(ByVal sText As String, ByVal sKey As String) As String
        Return CommonClass2.DecryptString128Bit(sText, sKey)
    End Function

    Public Sub EncryptTable(ByRef ds As DataSet)
        EncryptTableForMenuXML(ds, GetHardDiskSerialNo("C"))
    End Sub

    Public Sub DecryptTable(ByRef ds As DataSet)
        Dim sKey As String = GetHardDiskSerialNo("C")
        ChangeEveryCell(ds, Function(sCell) CommonClass2.DecryptString128Bit(sCell, sKey))
    End Sub

    Public Sub EncryptTableForMenuXML(ByRef ds As DataSet, ByVal sKey As String)
        ChangeEveryCell(ds, Function(sCell) CommonClass2.EncryptString128Bit(sCell, sKey))
    End Sub

    Private Shared Sub ChangeEveryCell(ByVal ds As DataSet, ByVal oChange As Func(Of String, String))
        For Each dt As DataTable In ds.Tables
            For Each dr As DataRow In dt.Rows
                For Each dc As DataColumn In dt.Columns
                    dr(dc) = oChange(dr(dc).ToString())
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Moves the mapping database that ships beside the program into the DATA folder, unless DATA
    ''' already holds one.
    ''' </summary>
    Public Sub MoveMDBFiles()
        Dim sSource As String = GetDataStartupPath() & "OnlineOrderMappingDb.mdb"
        Dim sTarget As String = Path.Combine(GetDataStartupPath() & "DATA", "OnlineOrderMappingDb.mdb")
        If File.Exists(sSource) AndAlso Not File.Exists(sTarget) Then
            Directory.CreateDirectory(Path.GetDirectoryName(sTarget))
            File.Move(sSource, sTarget)
        End If
    End Sub

End Class
