' Registers the current PowerPoint selection as a reusable shape part in an encrypted whiteboard
' file, and manages the window that lists those parts. The constructor fixes the data folder, the
' whiteboard path and the key and salt pairs. Execute routes string commands either to the single
' ATSPfrmWeAutoShape window, which it creates once and hands those values, or to
' AutoShapeAddParts. AutoShapeAddParts loads the XML, or seeds 20 slots when no file exists,
' copies the selection, and has AutoShapeCreatePartsXmlDoc build one AutoShape element from the
' clipboard. It swaps that element into the first free slot, re-encrypts the file and asks the
' open window to refresh.
Imports evnobex

Public Class frmWeControl

    ''' <summary>
    ''' 暗号キー
    ''' </summary>
    Private Const SETTINGS_ENCRYPT_KEY As String = "<SETTINGS_ENCRYPT_KEY>"

    ''' <summary>
    ''' ソルト
    ''' </summary>
    Private Const SETTINGS_ENCRYPT_SALT As String = "<SETTINGS_ENCRYPT_SALT>"

    ''' <summary>
    ''' 制品情報暗号化済みデータ
    ''' </summary>
    Private Const SETTINGS_ENCRYPTED_PRODUCT_XML As String = _
        "tfnkXb7ZRuxGQp4lPRWLbD5vjoIStlBwj+W1DFuuIYjBApOpG3VbS8rd3AJhoLL1v6UNUCYj1UQJZLtF0tHUBfpoNIt5OfUJ8ZvZm" _
      & "aAKVKNznAtaeULGGg8ga9R83WBJ8mxVSzFBThmAw9MTOB7tATjSz3jZW6bDoyCH8+kNYmwDXau5DbM4Sh/CK5pTzaon2qyN+x3cIB" _
      & "YrmGVtuE6AH+vdo5GPa+UuFyI1KkdhriXyLRvojdeRIi07DuHn1PeQzEn9iRdYb5LPwgOM2Tttq8vkq7sQuSGkQDnP3eo2CA5Xx" _
      & "cd8RVaTEuTxbGzu7ZpaG7fqnLupJAe6Q+Kp7d5yNNKrHIQbFG9tjJThtdflc6jaEGV+YGr5DMHcK2vKS0LZHJBudruSlIelt4OyO1" _
      & "yABmRNjjWvJibl4hsmXJlAEReAD4V35iIkPcsAydbKpCdE7N3JTdk5fOI="

    ' Web Office Addin server
    Private Const SERVER_ENCRYPT_KEY As String = "<SERVER_ENCRYPT_KEY>"
    Private Const SERVER_ENCRYPT_SALT As String = "<SERVER_ENCRYPT_SALT>"

    Private Const SETTINGS_PRODUCT_KEY_CODE_AUTOSHAPE As String = "PAIA"

    ''' <summary>
    ''' Key and salt for the local whiteboard file; AutoShapeAddParts and the parts window both use
    ''' them, so they must agree or the file cannot be read back.
    ''' </summary>
    Private m_sPassword As String
    Private m_sSalt As String
    ''' <summary>
    ''' Server key pair, only passed on to the parts window.
    ''' </summary>
    Private m_sServerPassword As String
    Private m_sServerSalt As String

    Private m_sDataPath As String
    Private m_sWhiteboardFileAutoShape As String
    ''' <summary>
    ''' Only instance of the parts window; Nothing means Launch must build a new one.
    ''' </summary>
    Private m_ATSPfrmWeAutoShape As ATSPfrmWeAutoShape

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        m_sPassword = SETTINGS_ENCRYPT_KEY
        m_sSalt = SETTINGS_ENCRYPT_SALT
        m_sServerPassword = SERVER_ENCRYPT_KEY
        m_sServerSalt = SERVER_ENCRYPT_SALT

        ' Per-user data folder under AppData; it is created here so later file writes do not fail
        ' on a missing directory.
        m_sDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        m_sDataPath &= "\WeOfficeAddin\PowerPoint"
        If (System.IO.Directory.Exists(m_sDataPath) = False) Then
            System.IO.Directory.CreateDirectory(m_sDataPath)
        End If
        m_sWhiteboardFileAutoShape = m_sDataPath & "\PowerPointWhiteboardAutoShape"

        m_ATSPfrmWeAutoShape = Nothing

    End Sub

    ''' <summary>
    ''' Only the "WeAutoShape" object is handled; any other object or command string is silently
    ''' ignored.
    ''' </summary>
    Public Sub Execute(ByVal sObject As String, ByVal sCommand As String)
        Select Case sObject
            Case "WeAutoShape"
                Select Case sCommand
                    Case "Launch"
                        ' Configuration is set before Show so the window has its keys and paths
                        ' when it loads; Show(Me) makes this form its owner.
                        If (m_ATSPfrmWeAutoShape Is Nothing) Then
                            m_ATSPfrmWeAutoShape = New ATSPfrmWeAutoShape
                            m_ATSPfrmWeAutoShape.Password = m_sPassword
                            m_ATSPfrmWeAutoShape.Salt = m_sSalt
                            m_ATSPfrmWeAutoShape.ServerPassword = m_sServerPassword
                            m_ATSPfrmWeAutoShape.ServerSalt = m_sServerSalt
                            m_ATSPfrmWeAutoShape.ProductKeyCode = SETTINGS_PRODUCT_KEY_CODE_AUTOSHAPE
                            m_ATSPfrmWeAutoShape.DataPath = m_sDataPath
                            m_ATSPfrmWeAutoShape.WhiteBoardFile = m_sWhiteboardFileAutoShape
                            m_ATSPfrmWeAutoShape.Show(Me)
                        Else
                            ' A hidden existing window is shown again and brought to front instead
                            ' of building a second one.
                            If (m_ATSPfrmWeAutoShape.Visible = False) Then
                                m_ATSPfrmWeAutoShape.Show()
                            End If
                            m_ATSPfrmWeAutoShape.Activate()
                        End If

                    Case "AddAutoShape"
                        AutoShapeAddParts()

                    Case "Hide"
                        ' Hide and Show do nothing until Launch has created the window.
                        If (m_ATSPfrmWeAutoShape Is Nothing = False) Then
                            m_ATSPfrmWeAutoShape.Hide()
                        End If

                    Case "Show"
                        If (m_ATSPfrmWeAutoShape Is Nothing = False) Then
                            m_ATSPfrmWeAutoShape.Show()
                        End If

                End Select

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Drops the window reference so the next Launch creates a fresh window instead of reusing a
    ''' closed one.
    ''' </summary>
    Public Sub AutoShapeClearReferer()
        m_ATSPfrmWeAutoShape = Nothing
    End Sub

    Private Sub AutoShapeAddParts()
        Dim xml As New evnobexXml

        If (System.IO.File.Exists(m_sWhiteboardFileAutoShape)) Then
            ' The file holds Base64 text, so it is read and written with the same shift_jis
            ' encoding.
            Dim oStreamReader As New System.IO.StreamReader(m_sWhiteboardFileAutoShape, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim sTemp As String = oStreamReader.ReadToEnd()
            oStreamReader.Close()

            Dim oCryptor As ICryptor
            ' Same password, sizes and salt as the Encrypt call below, so a saved file decrypts
            ' here.
            oCryptor = New evnobexCryptor3DES(m_sPassword, 192, 64, m_sSalt)
            oCryptor.Decrypt(sTemp)
            ' If decryption fails, the document keeps no AutoShape elements, so the slot search
            ' below finds none and reports a full whiteboard.
            If (oCryptor.Result.Code = 0) Then
                Dim sXml As String = oCryptor.SourceTextPlane
                ' With no resolver, LoadXml fetches no external DTDs or entities.
                xml.xmlDocument.XmlResolver = Nothing
                xml.xmlDocument.LoadXml(sXml)
            End If
        Else
            ' A missing file starts as 20 empty slots, each marked disable="True".
            For i As Integer = 1 To 20
                xml.CreateElement(xml.ElementRoot, "AutoShape")
                xml.AddAttribute("disable", "True")
            Next
        End If

        ' The selection must be on the clipboard before AutoShapeCreatePartsXmlDoc reads it; when
        ' that returns a nonzero code, the method ends without a message.
        Globals.ThisAddIn.Application.ActiveWindow.Selection.Copy()
        Dim exRet As evnobex.evnobexReturns
        exRet = AutoShapeCreatePartsXmlDoc()
        If (exRet.Code = 0) Then
            Dim newNode As System.Xml.XmlElement
            newNode = CType(exRet.Value, evnobexXml).ElementRoot.SelectSingleNode("AutoShape")

            Dim originalNode As System.Xml.XmlElement = Nothing
            Dim isEmptySpace As Boolean = False
            ' Stops at the first slot with disable="True". For example, with slots 1–3 used and
            ' slot 4 free, originalNode becomes slot 4.
            For Each cell As System.Xml.XmlElement In xml.ElementRoot.SelectNodes("AutoShape")
                originalNode = cell
                If (cell.GetAttribute("disable") = "True") Then
                    isEmptySpace = True
                    Exit For
                End If
            Next

            If (isEmptySpace = False) Then
                MsgBox("ホワイトボードに空きがありません。", MsgBoxStyle.Critical, "図形部品登録")
                Exit Sub
            End If

            ' The new node belongs to another XmlDocument, so it must be imported before
            ' insertion. Inserting it before the free slot and then removing that slot keeps the
            ' slot count and order unchanged.
            Dim importedNode As System.Xml.XmlElement = xml.xmlDocument.ImportNode(newNode, True)
            xml.ElementRoot.InsertBefore(importedNode, originalNode)
            originalNode.ParentNode.RemoveChild(originalNode)

            Dim sOuterXML As String = xml.xmlDocument.OuterXml
            Dim oCryptor As ICryptor = New evnobex.evnobexCryptor3DES(m_sPassword, 192, 64, m_sSalt)
            oCryptor.Encrypt(sOuterXML)
            If (oCryptor.Result.Code = 0) Then
                Try
                    ' Overwrites the whole file with the newly encrypted Base64 text; a write
                    ' error shows a message and skips the refresh.
                    Using oStreamWriter As New System.IO.StreamWriter(m_sWhiteboardFileAutoShape, False, System.Text.Encoding.GetEncoding("shift_jis"))
                        oStreamWriter.Write(oCryptor.EncryptedSourceBase64)
                        oStreamWriter.Close()
                    End Using
                Catch ex As Exception
                    MsgBox("図形部品を保存できませんでした。" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "図形部品登録")
                    Exit Sub
                End Try
            End If

            ' Refreshes the open parts window so it lists the new part.
            If (m_ATSPfrmWeAutoShape Is Nothing = False) Then
                m_ATSPfrmWeAutoShape.SyncRefreshPartsList()
            End If
            MsgBox("図形部品を登録しました。", MsgBoxStyle.Information, "図形部品登録")
        End If
    End Sub

    ''' <summary>
    ''' Code -1 means no bitmap, neither shape format, or an empty stream; Code 0 puts an evnobexXml
    ''' holding one AutoShape element in Value.
    ''' </summary>
    Private Function AutoShapeCreatePartsXmlDoc() As evnobex.evnobexReturns
        Dim result As New evnobex.evnobexReturns
        result.Value = Nothing

        Dim oData As IDataObject = Clipboard.GetDataObject()
        Dim bmp As Bitmap = Clipboard.GetImage()

        If (bmp Is Nothing) Then
            result.Code = -1
            Return result
        End If

        ' At least one of the two shape formats is required. The theme format read below is
        ' optional.
        If ((oData.GetDataPresent("Art::GVML ClipFormat") <> True) _
            AndAlso
            (oData.GetDataPresent("PowerPoint 14.0 Slides Package") <> True)) Then
            result.Code = -1
            Return result
        End If

        Dim sBase64 As String
        Dim xml As New evnobexXml
        xml.CreateElement(xml.ElementRoot, "AutoShape")
        ' Each present format becomes its own attribute: "value", "SlidesPackage" and "Theme". An
        ' empty stream for any of them fails the whole build.
        If (oData.GetDataPresent("Art::GVML ClipFormat") = True) Then
            sBase64 = ClipDataToBase64("Art::GVML ClipFormat")
            If (sBase64.Length = 0) Then
                result.Code = -1
                Return result
            End If
            xml.AddAttribute("value", sBase64)
        End If
        If (oData.GetDataPresent("PowerPoint 14.0 Slides Package") = True) Then
            sBase64 = ClipDataToBase64("PowerPoint 14.0 Slides Package")
            If (sBase64.Length = 0) Then
                result.Code = -1
                Return result
            End If
            xml.AddAttribute("SlidesPackage", sBase64)
        End If
        If (oData.GetDataPresent("PowerPoint 12.0 Internal Theme") = True) Then
            sBase64 = ClipDataToBase64("PowerPoint 12.0 Internal Theme")
            If (sBase64.Length = 0) Then
                result.Code = -1
                Return result
            End If
            xml.AddAttribute("Theme", sBase64)
        End If
        ' A PNG of the clipboard bitmap is stored as "image".
        sBase64 = ImageToBase64(bmp)
        xml.AddAttribute("image", sBase64)

        result.Value = xml
        Return result
    End Function

    Private Function ClipDataToBase64(ByVal sFormat As String) As String
        ' A format whose data is not a stream yields Nothing here, and the caller treats the
        ' returned "" as failure.
        Dim s As System.IO.MemoryStream = Clipboard.GetDataObject().GetData(sFormat)
        If (s Is Nothing) Then
            Return ""
        End If

        Dim sb64 As String
        sb64 = System.Convert.ToBase64String( _
            s.ToArray)
        Return sb64
    End Function

    ''' <summary>
    ''' Saves the bitmap as PNG into memory and returns those bytes as Base64.
    ''' </summary>
    Public Function ImageToBase64(ByVal bmp As Bitmap) As String
        Dim stream As New System.IO.MemoryStream()

        bmp.Save(stream, System.Drawing.Imaging.ImageFormat.Png)
        Dim s As String = System.Convert.ToBase64String(stream.ToArray())

        Return s
    End Function

End Class
