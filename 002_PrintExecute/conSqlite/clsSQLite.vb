Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' PrintManager.db への接続。Open で開いた接続はそのまま使い、閉じていれば呼出しごとに開いて閉じる。
''' </summary>
Public Class clsSQLite

    ''' <summary>
    ''' A single connection is shared by every call on this instance. Its State decides whether a
    ''' call opens and closes it by itself.
    ''' </summary>
    Private ReadOnly objConnection As SqliteConnection

    ''' <summary>ログ出力用 プログラムID</summary>
    Public Property PG_ID As String = String.Empty

    ''' <summary>ログ出力用 ユーザID</summary>
    Public Property USER_ID As String = String.Empty

    ''' <summary>ログ出力用 PC名</summary>
    Public Property PC_NAME As String = String.Empty

    ''' <param name="avDbFileName">データベースファイル（相対名はプログラムのフォルダから）</param>
    ''' <param name="avLogFileName">ログファイル名</param>
    Public Sub New(ByVal avDbFileName As String, ByVal avLogFileName As String)
        ' BaseDirectory is the program's folder, so a relative name such as PrintManager.db
        ' resolves there and not against the current directory. Path.Combine leaves an absolute
        ' name unchanged.
        Dim strPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, avDbFileName)
        ' Constructing the connection does not open it. Nothing touches the file until the first
        ' query or Open.
        objConnection = New SqliteConnection("Data Source=" & strPath)
    End Sub

    Public Sub Open()
        ' A repeated Open is harmless, because a connection that is already open is left as it is.
        If objConnection.State <> ConnectionState.Open Then objConnection.Open()
    End Sub

    ''' <summary>
    ''' After this, each GetDataTable or Execute call opens and closes the connection by itself
    ''' again.
    ''' </summary>
    Public Sub Close()
        objConnection.Close()
    End Sub

    ''' <summary>SELECT の結果を返す。avParameters は SQL 中の ? に順に渡す。</summary>
    Public Function GetDataTable(ByVal avSQL As String, ParamArray avParameters() As Object) As DataTable
        Dim objTable As New DataTable
        ' bolOpen is True only when this call opened the connection. The Finally therefore closes
        ' only a connection it opened and leaves one opened by Open for later calls.
        Dim bolOpen As Boolean = OpenIfClosed()
        Try
            Using objAdapter As New SqliteDataAdapter(CreateCommand(avSQL, avParameters))
                objAdapter.Fill(objTable)
            End Using
        Finally
            If bolOpen Then Close()
        End Try
        Return objTable
    End Function

    ''' <summary>更新系 SQL を実行し、変更件数を返す。</summary>
    Public Function Execute(ByVal avSQL As String, ParamArray avParameters() As Object) As Integer
        Dim bolOpen As Boolean = OpenIfClosed()
        Try
            Using objCommand As SqliteCommand = CreateCommand(avSQL, avParameters)
                ' Returning from inside the Try still runs the Finally, so the connection is
                ' closed only after the count has been read.
                Return objCommand.ExecuteNonQuery()
            End Using
        Finally
            If bolOpen Then Close()
        End Try
    End Function

    Private Function OpenIfClosed() As Boolean
        If objConnection.State = ConnectionState.Open Then Return False
        objConnection.Open()
        Return True
    End Function

    ''' <summary>
    ''' Parameters are added unnamed in array order and bind to each ? from left to right. For
    ''' example, ("… WHERE A = ? AND B = ?", "x", 3) binds "x" to A and 3 to B. An empty array adds
    ''' no parameters.
    ''' </summary>
    Private Function CreateCommand(ByVal avSQL As String, ByVal avParameters() As Object) As SqliteCommand
        Dim objCommand As New SqliteCommand(avSQL, objConnection)
        For Each objValue As Object In avParameters
            objCommand.Parameters.Add(New SqliteParameter With {.Value = objValue})
        Next
        Return objCommand
    End Function

End Class
