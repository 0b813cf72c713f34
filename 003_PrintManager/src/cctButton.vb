''' <summary>
''' A Button carrying five string keys, SYSTEM_CD, SUB_SYSTEM_CD and KEY1 to KEY3, each paired with
''' a write-only baseline. Setting a baseline through a *_DEFAULT_VALUE property also sets the
''' current key to it, while the plain properties change only the current key. IsEdit reports
''' whether any current key differs from its baseline, so baselines belong to loading the button and
''' the plain properties to later changes.
''' </summary>
Public Class cctButton
    Inherits Button

    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Private _SYSTEM_CD_DEFAULT_VALUE As String = String.Empty
    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Private _SUB_SYSTEM_CD_DEFAULT_VALUE As String = String.Empty
    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Private _KEY1_DEFAULT_VALUE As String = String.Empty
    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Private _KEY2_DEFAULT_VALUE As String = String.Empty
    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Private _KEY3_DEFAULT_VALUE As String = String.Empty

    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Friend WriteOnly Property SYSTEM_CD_DEFAULT_VALUE() As String
        Set(ByVal newValue As String)
            ' Storing the baseline and resetting the current value together makes IsEdit False for
            ' this key at once; setting the default again later discards any change made since.
            _SYSTEM_CD_DEFAULT_VALUE = newValue
            _SYSTEM_CD = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Friend WriteOnly Property SUB_SYSTEM_CD_DEFAULT_VALUE() As String
        Set(ByVal newValue As String)
            ' Same pairing as SYSTEM_CD_DEFAULT_VALUE: baseline and current value become equal.
            _SUB_SYSTEM_CD_DEFAULT_VALUE = newValue
            _SUB_SYSTEM_CD = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Friend WriteOnly Property KEY1_DEFAULT_VALUE() As String
        Set(ByVal newValue As String)
            ' KEY1 follows the same rule: its default and current value are set together.
            _KEY1_DEFAULT_VALUE = newValue
            _KEY1 = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Friend WriteOnly Property KEY2_DEFAULT_VALUE() As String
        Set(ByVal newValue As String)
            _KEY2_DEFAULT_VALUE = newValue
            _KEY2 = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグデフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    Friend WriteOnly Property KEY3_DEFAULT_VALUE() As String
        Set(ByVal newValue As String)
            _KEY3_DEFAULT_VALUE = newValue
            _KEY3 = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private _SYSTEM_CD As String = String.Empty

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property SYSTEM_CD() As String
        Get
            Return _SYSTEM_CD
        End Get
        Set(ByVal newValue As String)
            ' Changes only the current value, so a value different from the baseline makes IsEdit
            ' True until the baseline is set again.
            _SYSTEM_CD = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private _SUB_SYSTEM_CD As String = String.Empty

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property SUB_SYSTEM_CD() As String
        Get
            Return _SUB_SYSTEM_CD
        End Get
        Set(ByVal newValue As String)
            _SUB_SYSTEM_CD = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private _KEY1 As String = String.Empty

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property KEY1() As String
        Get
            Return _KEY1
        End Get
        Set(ByVal newValue As String)
            _KEY1 = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private _KEY2 As String = String.Empty

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property KEY2() As String
        Get
            Return _KEY2
        End Get
        Set(ByVal newValue As String)
            _KEY2 = newValue
        End Set
    End Property

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private _KEY3 As String = String.Empty

    ''' <summary>
    ''' 表示データフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property KEY3() As String
        Get
            Return _KEY3
        End Get
        Set(ByVal newValue As String)
            _KEY3 = newValue
        End Set
    End Property

    ''' <summary>
    ''' 変更のあったデータであるか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property IsEdit() As Boolean
        Get
            ' Starts False and turns True at the first key whose current value differs from its
            ' baseline.
            Dim bolResult As Boolean = False

            Try
                ' Checks run in declaration order and Exit Try skips the rest at the first
                ' difference. VB string <> treats Nothing and an empty string as equal, so setting
                ' a key to Nothing against an empty default is not an edit; changing KEY1 from "A"
                ' to "X" is.
                If _SYSTEM_CD <> _SYSTEM_CD_DEFAULT_VALUE Then
                    bolResult = True
                    Exit Try
                End If
                If _SUB_SYSTEM_CD <> _SUB_SYSTEM_CD_DEFAULT_VALUE Then
                    bolResult = True
                    Exit Try
                End If
                If _KEY1 <> _KEY1_DEFAULT_VALUE Then
                    bolResult = True
                    Exit Try
                End If
                If _KEY2 <> _KEY2_DEFAULT_VALUE Then
                    bolResult = True
                    Exit Try
                End If
                If _KEY3 <> _KEY3_DEFAULT_VALUE Then
                    bolResult = True
                    Exit Try
                End If
            Catch ex As Exception

            End Try

            ' Any exception in the comparisons is swallowed by the Catch and leaves the result
            ' False.
            Return bolResult
        End Get
    End Property

End Class
