Namespace View.LorsaRex
    ''' <summary>
    ''' One row of a retinograph session's DataFileList.CSV: one image file (header written by NuevoCaso).
    ''' </summary>
    Public Class DataFileList
        ''' <summary>
        ''' Every column is a String auto-property, so an unset one stays Nothing rather than an
        ''' empty string, and no value is parsed or checked here.
        ''' </summary>
        Public Property RECID As String
        Public Property LANE As String
        Public Property EXNUM As String
        Public Property FILENUM As String
        Public Property ID_APPL As String
        Public Property ID_OBJECT As String
        ''' <summary>
        ''' DFDATE and DFTIME are kept as text too, so any format conversion falls to the code that
        ''' reads or writes them.
        ''' </summary>
        Public Property DFDATE As String
        Public Property DFTIME As String
        Public Property FILESUF As String
        Public Property RAWSUF As String
        Public Property EYE As String
        Public Property COMMENT As String
        Public Property REMARKS As String
        Public Property ANALYSIS As String
        Public Property ELAPSED_TIME As String
        Public Property ENHANCED As String
        Public Property GROUP As String
        Public Property SAMPLENUM As String
        Public Property EXTENDED As String
        Public Property FOLLOWUP As String
        Public Property ARCHIVE As String
        Public Property ID_USER As String
        Public Property STATUS As String
        ''' <summary>
        ''' FILEPATH is also plain text, and nothing here checks that it names an existing file.
        ''' </summary>
        Public Property FILEPATH As String
    End Class
End Namespace
