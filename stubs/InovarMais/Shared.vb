' Stand-in for the host framework library (InovarMais.Core.Shared): the application item and the download kinds.
Namespace InovarMais.Core.[Shared]

    ''' <summary>The host application a panel runs in.</summary>
    Public Enum AppItem
        Nenhum = 0
    End Enum

    ''' <summary>How a download is offered to the browser (its MIME type).</summary>
    Public Enum DownloadContentType
        <ComponentModel.Description("application/octet-stream")> Attachment
        <ComponentModel.Description("application/vnd.ms-excel")> MSExcel
    End Enum

End Namespace
