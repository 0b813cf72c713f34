''' <summary>
''' Data access for the application master: GetComboList returns non-deleted applications plus one
''' blank row for a combo box, rethrowing any error.
''' </summary>
Public Class clsApplicationMaster
    Inherits Base

    Private Const TABLE_NAME As String = "APPLICATION_MASTER"

    Friend Function GetComboList() As DataTable
        Dim objTable As DataTable = Nothing

        Try
            Dim objSQL As New Text.StringBuilder(2000)
            objSQL.Append("SELECT APPLICATION_CD, APPLICATION_NAME FROM APPLICATION_MASTER WHERE DEL_FLG=0")
            objSQL.Append(" UNION ")
            ' UNION drops duplicates, so the blank row appears once; descending order puts it
            ' last, and with no non-deleted rows it is absent.
            objSQL.Append("SELECT '' AS APPLICATION_CD, '' AS APPLICATION_NAME FROM APPLICATION_MASTER WHERE DEL_FLG = 0 ORDER BY APPLICATION_CD DESC")
            objTable = objSQLite.GetDataTable(objSQL.ToString)
        Catch ex As Exception
            Throw ex
        End Try

        Return objTable
    End Function

End Class
