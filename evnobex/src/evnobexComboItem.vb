''' <summary>
''' コンボボックスの項目. Shows Text; Value holds the caller's object.
''' </summary>
Public Class evnobexComboItem

    Public ReadOnly Property Text As String
    Public ReadOnly Property Value As Object

    Public Sub New(sText As String, oValue As Object)
        Text = sText
        Value = oValue
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function

End Class

''' <summary>
''' evnobexComboItem を表示するコンボボックスの設定. Binds display and value to the item's
''' Text and Value before the caller sets DataSource.
''' </summary>
Public Class evnobexComboBox

    Public Sub New(cbx As ComboBox)
        cbx.DisplayMember = "Text"
        cbx.ValueMember = "Value"
    End Sub

End Class
