' Program-wide shared state: the SQLite object that data classes take at construction, the config
' table ConfigStringValue searches, the user name, the font list and the log settings.
Imports System.Net.NetworkInformation

Friend Module BasCommon

    Friend intErrorCount As Integer

    Friend objSQLite As clsSQLite

    Friend objValueTable As DataTable

    Friend strUserName As String

    Friend objFontName As DataTable

    ''' <summary>
    ''' ログ保存日付
    ''' </summary>
    ''' <remarks></remarks>
    Friend dteLog As Date

    ''' <summary>
    ''' Log用SubSystem
    ''' </summary>
    ''' <remarks></remarks>
    Friend strLogSubSystem As String

End Module
