' Declares a class holding a two-placeholder .xlsx file name pattern, start and end day fields,
' and two Friend export functions returning Boolean.
Option Explicit On
Option Infer Off

Imports System
Imports conSqlite

Public Class clsExport

    ''' <summary>
    ''' String.Format fills {0} and {1} in order, so a call must supply two arguments.
    ''' </summary>
    Private Const ExportFileName As String = "PrintManagerExport_{0}_{1}.xlsx"
    ''' <summary>
    ''' Starts at Date.MinValue, as EndDay does.
    ''' </summary>
    Private StartDay As Date = Date.MinValue
    Private EndDay As Date = Date.MinValue

    Friend Function PrintManagerExport(ByVal avStartDay As Date, _
                                       ByVal avEndDay As Date) As Boolean
        Dim FuncReturnValue As Boolean = False
        Dim lvExportPath As String = String.Empty
        Try
        Catch ex As Exception

        End Try
        Return FuncReturnValue
    End Function

    Friend Function TableExport(ByVal avTableName As String) As Boolean
        Dim FuncReturnValue As Boolean = False
        Try

        Catch ex As Exception

        End Try
        Return FuncReturnValue
    End Function

End Class
