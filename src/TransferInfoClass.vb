' Holds the inputs for one file transfer: its direction, its kind of data, the source object, the
' upload bytes and names, and the download path and session. Callers fill the public fields.
' QuoteTool and Attachment give typed views of DataObject. GetFileSizeLabel reads UploadFileData,
' so that must be set before it is called.
Imports DevExpress.Xpo
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Managers
Imports Belnorex.Setting
Imports Belnorex.Settings

Public Class TransferInfoClass
    Public AttachmentCollection As XPCollection(Of Attachment)
    Public DataType As TransferDataTypeEnum
    Public DataObject As BaseObject
    Public Description As String
    Public DownloadFilePath As String
    Public LinkID As Integer
    Public LinkType As AttachmentType
    Public RecordText As String
    Public Session As UnitOfWork
    Public Title As String
    Public TopMost As Boolean
    Public Type As FileDirectionEnum
    Public UploadFileData() As Byte
    Public UploadFileExtension As String
    Public UploadFileName As String
    Private Property BMS As Object 'used as placeholder for storing the BMS object by the receiver of the classs


    Enum FileDirectionEnum
        Upload = 1
        Download = 2
        Delete = 3
    End Enum

    Enum TransferDataTypeEnum
        Attachment
        QuoteTool
        QuoteToolSupportFile
        TBSImportFile
    End Enum

    Function GetFileSizeLabel() As String
        ' Rounds the upload time up to whole seconds at 20480 bytes per second. For example, 51000
        ' bytes gives 2.49, which becomes 3 and shows as 00:00:03.
        Dim uploadTime As TimeSpan = TimeSpan.FromSeconds(Math.Ceiling(UploadFileData.Length / (20 * 1024.0)))
        Return $"{UploadFileData.Length.ToFileSizeDisplay}<br>(approx. {uploadTime.ToString("c")} at DSL speeds @ 20Kb/s)"
    End Function
    Function QuoteTool() As QuoteTool
        ' Returns Nothing when DataObject holds any other type.
        Return TryCast(DataObject, QuoteTool)
    End Function

    Function Attachment() As Attachment
        Return TryCast(DataObject, Attachment)
    End Function

End Class
