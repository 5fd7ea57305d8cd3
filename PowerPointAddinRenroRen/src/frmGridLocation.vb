''' <summary>
''' Dialog that collects a grid size and margin for placing a known number of shapes. The caller
''' sets nShapeNumbers before showing it, and OK closes it with DialogResult.OK only when the grid
''' has enough cells for every shape.
''' </summary>
Public Class frmGridLocation
    Private m_nShapeNumbers As Integer
    Private m_nMargin As Single
    Public WriteOnly Property nShapeNumbers As Integer
        Set(ByVal value As Integer)
            m_nShapeNumbers = value
        End Set
    End Property
    Private Sub frmSettingGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load shows the count passed in through nShapeNumbers, so the property must be set before
        ' the form opens.
        txbShapeNumbers.Text = CStr(m_nShapeNumbers)
        nudMargin.Value = CDec(m_nMargin)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' For example, 5 shapes with 2 rows and 2 columns give 4 cells, so the dialog stays open;
        ' 2 by 3 gives 6 and is accepted.
        If nudRow.Value * nudCol.Value < CDec(m_nShapeNumbers) Then
            MsgBox("グリッド要素数が図形数より大きくなるように設定して下さい。", MsgBoxStyle.Exclamation, "グリッド設定")
            Return
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
