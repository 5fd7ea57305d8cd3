Imports evnobex.evnobexSettings

Partial Public Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' The container overload chains to the parameterless constructor, so the ribbon is fully built
    ''' before it is registered; a non-Nothing container then disposes the ribbon together with its
    ''' other components.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If (Not (container) Is Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base constructor needs the ribbon factory from Globals, and InitializeComponent runs
        ' after it so the designer-made groups and controls exist once construction ends.
        MyBase.New(Globals.Factory.GetRibbonFactory)
        Me.InitializeComponent()
    End Sub

    'コンポーネント デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Frees the designer components only on an explicit Dispose; the Finally block makes sure the
    ''' base ribbon is disposed even when that step throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If (disposing AndAlso Not (components) Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Declared WithEvents so handlers in this class can attach to these designer-created groups
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents grpImageTool As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents grpImagePixel As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Box5 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents grpImageAutoShape As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents grpImageSlide As Microsoft.Office.Tools.Ribbon.RibbonGroup
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers can touch ribbon
    ''' controls without marshalling.
    ''' </summary>
    Friend WithEvents tmrProtectTimer As System.Windows.Forms.Timer

    Private Const SETTINGS_ENCRYPT_KEY As String = "SETTINGS_ENCRYPT_KEY_PLACEHOLDER"
    Private Const SETTINGS_ENCRYPT_SALT As String = "SETTINGS_ENCRYPT_SALT_PLACEHOLDER"
    Private Const SETTINGS_ENCRYPTED_PRODUCT_XML As String = "tfnkXb7ZRuxGQp4lPRWLbD5vjoIStlBwj+W1DFuuIYjBApOpG3VbS8rd3AJhoLL1v6UNUCYj1UQJZLtF0tHUBfpoNIt5OfUJ8ZvZmaAKVKNznAtaeULGGg8ga9R83WBJ8mxVSzFBThmAw9MTOB7tATjSz3jZW6bDoyCH8+kNYmwDXau5DbM4Sh/CK5pTzaon2qyN+x3cIBYrmGVtuE6AH+vdo5GPa+UuFyI1KkdhriXyLRvojdeRIi07DuHn1PeQzEn9iRdYb5LPwgOM2Tttq8vkq7sQuSGkQDnP3eo2CA5Xxcd8RVaTEuTxbGzu7ZpaG7fqnLupJAe6Q+Kp7d5yNNKrHIQbFG9tjJThtdflc6jaEGV+YGr5DMHcK2vKS0LZHJBudruSlIelt4OyO1yABmRNjjWvJibl4hsmXJlAEReAD4V35iIkPcsAydbKpCdE7N3JTdk5fOI="
    Private Const SETTINGS_TRIAL_PRODUCT_KEY As String = "TRIAL_PRODUCT_KEY_PLACEHOLDER"
    Private Const SERVER_ENCRYPT_KEY As String = "SERVER_ENCRYPT_KEY_PLACEHOLDER"   ' サーバー通信データ暗号化キー
    ''' <summary>
    ''' The registry path and the value name work as a pair, so both must stay unchanged for a
    ''' previously stored activation state to be found again.
    ''' </summary>
    Private Const REGISTRY_ACTIVATE_KEY As String = "SOFTWARE\QuariNex\PowerPoint" ' アクティベート状態管理レジストリキー
    Private Const REGISTRY_ACTIVATE_VALUE As String = "Tools"                   ' アクティベート状態管理レジストリ値

    Private m_bProduct As Boolean                                               ' プロダクト版フラグ
    Private m_sPassword As String                                               ' PWD設定
    Private m_sSalt As String                                                   ' Salt設定
    Private m_dExpiredDate As Date                                              ' 有効期限

    Private m_sSysSettingsFile As String
    Private p_SysSettings As evnobex.evnobexSettings                                    ' システム設定

    Private m_sDataPath As String                                               ' DataPath
    Private m_nRowCount As Integer
    Private m_nMaxColumn As Integer
    Private m_dStartTime As Date                                                ' アプリスタートタイマー

End Class
