''' <summary>
''' 有効なシステムとサブシステムの選択。選択が変わると Changed を起こす。
''' </summary>
Public Class uctSystemSelect

    Friend Event Changed As EventHandler

    Private objSystem As New clsSystemMaster

    ''' <summary>選んだシステムのコード（一覧を結び付けている間は空）</summary>
    Friend ReadOnly Property SYSTEM_CD As String
        Get
            Return SelectedCode(cboSystem)
        End Get
    End Property

    ''' <summary>選んだサブシステムのコード（一覧を結び付けている間は空）</summary>
    Friend ReadOnly Property SUB_SYSTEM_CD As String
        Get
            Return SelectedCode(cboSubSystem)
        End Get
    End Property

    Private Sub uctSystemSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The system list is filled once at load; later changes come only through the combo
        ' events.
        cboSystem.SetDataTable(objSystem.GetComboList(), avViewKey:=True)
        ' Rebuilds the sub-system list for the initial system and raises Changed, so hosts get a
        ' first notification without any user action.
        SetSubSystem()
    End Sub

    Private Sub cboSystem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSystem.SelectedIndexChanged
        SetSubSystem()
    End Sub

    Private Sub SetSubSystem()
        ' SYSTEM_CD is read from the system combo at this moment, so the sub-system list always
        ' matches the current system.
        cboSubSystem.SetDataTable(objSystem.GetSubComboList(SYSTEM_CD), avViewKey:=True)
        ' Raised after every rebuild, even when the sub-system selection ends up unchanged.
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub

    Private Sub cboSubSystem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSubSystem.SelectedIndexChanged
        ' A sub-system change alone also notifies the host.
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub
End Class
