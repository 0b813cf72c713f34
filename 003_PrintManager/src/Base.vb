''' <summary>
''' Base for the data-access classes: the constructor takes BasCommon.objSQLite, so that must be set
''' before any subclass is constructed or objSQLite stays Nothing.
''' </summary>
Public Class Base

    ''' <summary>
    ''' SQLiteオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Friend objSQLite As clsSQLite

    '--------------------------------------------------------------------
    '　メソッド名　： New
    '　機能　　　　： コンストラクタ
    '--------------------------------------------------------------------
    Friend Sub New()
        MyBase.New()
        Try
            objSQLite = BasCommon.objSQLite
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
