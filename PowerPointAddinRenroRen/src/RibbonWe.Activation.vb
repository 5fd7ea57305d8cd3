' Decides when the ribbon loads whether the add-in runs as a licensed product, and shows or hides
' ribbon groups to match. Load sets up a settings folder under the user's application data and
' reads an activation number from a current-user registry key. It then decrypts the "Products"
' value of an XML settings file, creating a default file first if none exists. m_bProduct is set
' only when the decrypted volume serial matches this machine's, a product key is present, the
' registry value is 0 or 1, and the expiry date is today or later. ActivateItems then shows the
' feature groups, and DeActivate hides them otherwise; the trial button can switch the ribbon on
' later.
Partial Public Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents btnImgFilterSimilarColor As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnImgFilterMosaic As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnAdjustCenter2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu12 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents btnRegion2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnResizeByPoint2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnMosaicFree As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnPixelResize As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu13 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents btnIcon16 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnIcon20 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnIcon32 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnIcon64 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnIcon128 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnIcon256 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnIcon512 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu14 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents btnImportImageClipboard As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnImportImageFile As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnBringToFront2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSendToBack2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnZOrder2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnImgFilter0degree As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnGrouplize2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnAutoShape2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnImgFilterCartoon As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents RemoveSlideObjectAll2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnCalendar As Microsoft.Office.Tools.Ribbon.RibbonButton


#Region " Properties "


#End Region



#Region " EVENT "


    Private Sub RibbonWe_Load(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonUIEventArgs) Handles MyBase.Load

        ' The start time is taken here and taken again after a successful trial activation.
        m_dStartTime = Now()

        m_bProduct = False
        m_sPassword = "-x%%$NoqpS8u"
        m_sSalt = "-x%%$NoqpS8u"

        ' The folder is created on first run so that the settings file below can be written into
        ' it.
        m_sDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        m_sDataPath &= "\WeOfficeAddin\PowerPoint"
        If IO.Directory.Exists(m_sDataPath) = False Then
            System.IO.Directory.CreateDirectory(m_sDataPath)
        End If
        m_sSysSettingsFile = m_sDataPath & "\SystemSettingsAddinTool.xml"
        p_SysSettings = Nothing


        ' nReg stays -1 when the key or value is absent: OpenSubKey then yields Nothing, the
        ' GetValue call throws, and the empty Catch swallows the exception.
        Dim nReg As Integer = -1
        Try
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64)
            Dim regKeyChild As Microsoft.Win32.RegistryKey = regKey.OpenSubKey(REGISTRY_ACTIVATE_KEY)
            nReg = CInt(regKeyChild.GetValue(REGISTRY_ACTIVATE_VALUE, -1))
            regKeyChild.Close()
            regKey.Close()

        Catch ex As Exception
        End Try

        ' The expiry date defaults to a date in the past, so if decryption fails, the check
        ' against Today below cannot pass.
        m_bProduct = False
        m_dExpiredDate = CDate("2000/01/01")
        ' A missing settings file is replaced with the default encrypted "Products" entry before
        ' it is read.
        If System.IO.File.Exists(m_sSysSettingsFile) = False Then
            Call InitSystemSettingsFile()
        End If

        Dim clsActiva As New cActivation(m_sPassword)
        p_SysSettings = New evnobex.evnobexSettings(m_sSysSettingsFile)
        Dim sValue As String = p_SysSettings.GetValue("Products")
        ' A result Code of 0 means decryption succeeded and filled the clsActiva setting fields
        ' read below.
        If clsActiva.DecryptSettingData(sValue, m_sPassword, m_sSalt).Code = 0 Then
            Dim sOSVolumeSerial As String = clsActiva.GetOSVolumeSerial()
            m_dExpiredDate = clsActiva.dSettingExpiredDate
            If clsActiva.sSettingOSVolumeSerial = sOSVolumeSerial AndAlso clsActiva.sSettingProductKey.Length > 0 Then
                ' If the settings match but the registry value is missing, the settings file is
                ' reset to its default and m_bProduct stays False. Registry values other than 0 or
                ' 1 also leave it False.
                If nReg <> -1 Then
                    If nReg = 0 OrElse nReg = 1 Then
                        If m_dExpiredDate >= Today() Then
                            m_bProduct = True
                        End If
                    End If
                Else
                    Call InitSystemSettingsFile()
                End If
            End If
        End If

        Call ActivateItems(m_bProduct, nReg)

        ' The interval is 60000 ms, one minute. The timer is not started here; it is started only
        ' after the trial dialog returns OK.
        Me.tmrProtectTimer.Interval = 60000

    End Sub

    ''' <summary>
    ''' Load only passes True together with nRegValue 0 or 1. Value 0 keeps the activation group but
    ''' hides the trial button, value 1 hides the whole activation group, and any other value leaves
    ''' the activation group's visibility as it was.
    ''' </summary>
    Private Sub ActivateItems(bProduct As Boolean, nRegValue As Integer)

        If bProduct = False Then
            Me.DeActivate()
            Exit Sub
        End If

        Me.grpLayout.Visible = True
        Me.grpConstruction.Visible = True
        Me.grpStandard.Visible = True
        Me.TabImage.Visible = True
        Me.grpShape.Visible = False

        Select Case nRegValue
            Case 0
                Me.grpActivation.Visible = True
                Me.btnTrial.Visible = False
            Case 1
                Me.grpActivation.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' This is the reverse of ActivateItems: it hides the feature groups and the image tab, and
    ''' shows the shape and activation groups.
    ''' </summary>
    Private Sub DeActivate()
        Me.grpLayout.Visible = False
        Me.grpConstruction.Visible = False
        Me.grpStandard.Visible = False
        Me.TabImage.Visible = False
        Me.grpShape.Visible = True
        Me.grpActivation.Visible = True
    End Sub

    ''' <summary>
    ''' Overwrites the settings file with a single "Products" element that holds the constant
    ''' default encrypted value.
    ''' </summary>
    Private Sub InitSystemSettingsFile()
        Dim xdoc As New evnobex.evnobexXml
        xdoc.CreateElement(xdoc.ElementRoot, "Products")
        xdoc.AddAttribute("value", SETTINGS_ENCRYPTED_PRODUCT_XML)

        xdoc.Save(m_sSysSettingsFile)
    End Sub

    Private Sub btnActivation_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnActivation.Click
        Me.Activation(False)
    End Sub

    Private Sub btnTrial_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnTrial.Click

        Dim frmT As New frmActivationTrialKey
        ' The dialog receives the same key and salt strings that Load uses for decryption.
        frmT.sSettingsEncryptKey = "-x%%$NoqpS8u"
        frmT.sSettingsEncryptSalt = "-x%%$NoqpS8u"

        frmT.ShowDialog()
        If frmT.DialogResult = System.Windows.Forms.DialogResult.OK Then
            If frmT.bActivation = True Then
                m_dStartTime = Now()
                ' Passing 1 hides the activation group. The timer below starts on OK even when
                ' bActivation is False.
                Call Me.ActivateItems(True, 1)
                m_bProduct = True
            End If
            Me.tmrProtectTimer.Start()
        End If

    End Sub

#End Region


End Class
