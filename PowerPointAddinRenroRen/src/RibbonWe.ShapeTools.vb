' Handles the ribbon's shape-editing buttons on the active PowerPoint slide, plus a timer that
' switches the add-in off and a dialog that activates it. Most handlers first ask
' cShapeUtil.isSelectedShapeOver or isSelectedShapeOnly whether enough shapes are selected. They
' then work either on the live selection's ShapeRange or on the list from
' cShapeUtil.SaveSelection, whose item 0 serves as the reference shape. Modifier keys read at
' click time pick variants: Ctrl makes copies before rotating, flipping or reordering, Shift
' reverses a direction or an effect, and Ctrl+Shift picks full ungrouping. Mirror and
' point-symmetric copies are placed beside their source using the rectangle from
' cShapeUtil.ApparentShape, which can differ from the shape's frame Left/Top.
Imports System.Drawing
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports evnobex
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Win32

Partial Public Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase


    ''' <summary>
    ''' Ends the session at a half-day boundary set by m_dStartTime. A start before noon expires on
    ''' the first tick whose hour is 12 or later, so a 09:30 start ends at the first tick from
    ''' 12:00. A start at noon or later expires once the calendar date differs, so a 14:00 start
    ''' ends at the first tick after midnight.
    ''' </summary>
    Private Sub tmrProtectTimer_Tick(sender As Object, e As EventArgs) Handles tmrProtectTimer.Tick
        Dim bExpired As Boolean = False
        If m_dStartTime.Hour < 12 Then
            If Now.Hour >= 12 Then bExpired = True
        Else
            If m_dStartTime.ToString("yyyyMMdd") <> Now.ToString("yyyyMMdd") Then bExpired = True
        End If
        ' The timer is stopped before DeActivate so later ticks cannot call DeActivate again.
        If bExpired = True Then
            tmrProtectTimer.Stop()
            DeActivate()
        End If
    End Sub

    ''' <summary>
    ''' Shows the activation dialog in trial or product-key mode, then copies its result into
    ''' m_bProduct and m_dExpiredDate and refreshes the ribbon items through ActivateItems.
    ''' </summary>
    Private Sub Activation(ByVal bTrial As Boolean)

        Dim fActivationProductKey As New frmActivationProductKey
        With fActivationProductKey
            .sTrialProductKey = SETTINGS_TRIAL_PRODUCT_KEY
            .sRegistryKey = REGISTRY_ACTIVATE_KEY
            .sRegistryValue = REGISTRY_ACTIVATE_VALUE

            .sAuthURL = "http://activation.example/activation/productactivation.aspx"

            .sServerEncryptKey = SERVER_ENCRYPT_KEY
            .sServerEncryptSalt = SERVER_ENCRYPT_KEY

            .sSettingsEncryptKey = "SETTINGS_ENCRYPT_KEY"
            .sSettingsEncryptSalt = "SETTINGS_ENCRYPT_KEY"

            .SysSettings = p_SysSettings

            .sUserCode = "USER_CODE"
            .sApplicationCode = "APP_CODE"

            .bProduct = m_bProduct
            .dSettingExpiredDate = m_dExpiredDate


            ' Trial mode leaves only the trial button usable. Key mode enables the key box and OK
            ' and disables the trial button.
            If bTrial = True Then
                .Text = "試用"
                .txbProductKey.Enabled = False
                .btnOK.Enabled = False
                .btnTrial.Enabled = True
            Else
                .Text = "アクティブ化"
                .txbProductKey.Enabled = True
                .btnOK.Enabled = True
                .btnTrial.Enabled = False
            End If


            ' ShowDialog is modal, so bActivation and dServerExpiredDate are read only after the
            ' user closes the form.
            .ShowDialog()

            If .bActivation = True Then
                m_bProduct = True
                m_dExpiredDate = .dServerExpiredDate

                Dim nReturn As Integer = -1

                ' Reads the stored activation value from the 64-bit HKCU view. If the subkey is
                ' absent, OpenSubKey returns Nothing, the GetValue call throws, the empty Catch
                ' swallows it, and nReturn stays -1 when passed to ActivateItems.
                Try
                    Dim keyCu As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
                    Dim key64 As RegistryKey = keyCu.OpenSubKey(REGISTRY_ACTIVATE_KEY)
                    nReturn = CInt(key64.GetValue(REGISTRY_ACTIVATE_VALUE, -1))
                    key64.Close()
                    keyCu.Close()
                Catch ex As Exception
                End Try
                ActivateItems(m_bProduct, nReturn)
            End If

            ' Disposed only after every result has been read from the form.
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Each size button draws a square placeholder of that many pixels and selects it. The size is
    ''' converted to points inside AddIcon.
    ''' </summary>
    Private Sub btnIcon16_Click(sender As Object, e As RibbonControlEventArgs) Handles btnIcon16.Click
        Call AddIcon(16).Select()
    End Sub

    Private Sub btnIcon20_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnIcon20.Click
        Call AddIcon(20).Select()
    End Sub

    Private Sub btnIcon32_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnIcon32.Click
        Call AddIcon(32).Select()
    End Sub

    Private Sub btnIcon64_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnIcon64.Click
        Call AddIcon(64).Select()
    End Sub

    Private Sub btnIcon128_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnIcon128.Click
        Call AddIcon(128).Select()
    End Sub

    Private Sub btnIcon256_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnIcon256.Click
        Call AddIcon(256).Select()
    End Sub

    Private Sub btnIcon512_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnIcon512.Click
        Call AddIcon(512).Select()
    End Sub

    ''' <summary>
    ''' Adds a borderless light-grey square centred on the active slide and returns it. It returns
    ''' Nothing if AddShape fails, after showing the error.
    ''' </summary>
    Private Function AddIcon(ByVal nPx As Single) As PowerPoint.Shape
        Dim nSlide As PowerPoint.Slide = cShapeUtil.ActiveSlide
        Dim nPre As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        ' Treats nPx as pixels at 150 dpi and converts them to points (72 per inch). For example,
        ' 150 px gives 72 pt, and 32 px gives 32*72/150 = 15.36 pt.
        Dim nPt As Single = nPx * 72 / 150
        Dim nShape As PowerPoint.Shape
        Try
            ' Half the side is subtracted from the slide's centre, so on a 960x540 pt slide a 72
            ' pt square gets Left 444 and Top 234.
            nShape = nSlide.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle,
                                            nPre.PageSetup.SlideWidth / 2 - nPt / 2,
                                            nPre.PageSetup.SlideHeight / 2 - nPt / 2,
                                            nPt, nPt)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "四角形作成")
            Return Nothing
        End Try
        nShape.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
        nShape.Fill.ForeColor.RGB = RGB(217, 217, 217)
        Return nShape
    End Function

    ''' <summary>
    ''' Every click adds a new task pane instance rather than reusing an existing one. The width is
    ''' set before the pane is made visible.
    ''' </summary>
    Private Sub btnPixelResize_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnPixelResize.Click
        Dim CTSPixelResize As New ucPixelResize
        Dim aPixelResize As CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(CTSPixelResize, "Pixelリサイズ")
        aPixelResize.Width = 230
        aPixelResize.Visible = True
    End Sub

    Private Sub btnRotationCopy_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnRotationCopy.Click
        Dim CTSRotationCopy As New ucRotationCopy
        Dim aRotationCopy As CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(CTSRotationCopy, "コピー回転")
        aRotationCopy.Visible = True
    End Sub

    ''' <summary>
    ''' Rotates the selection a quarter turn left. With Ctrl held, each selected shape first gets a
    ''' copy left at its original place and angle.
    ''' </summary>
    Private Sub btnRotateLeft90_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnRotateLeft90.Click
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then Exit Sub
        Dim wSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim nShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        Dim nShape As PowerPoint.Shape
        Dim n As Integer
        ' Control.ModifierKeys gives the keyboard state at the moment the handler runs, not at the
        ' moment the click began.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            For n = 0 To nShapes.Count - 1
                nShape = nShapes(n)
                ' Duplicate returns a ShapeRange whose copy PowerPoint offsets from the source.
                ' Resetting Left and Top puts the copy exactly over the original.
                Dim nDupilicate As PowerPoint.Shape = nShape.Duplicate()(1)
                nDupilicate.Left = nShape.Left
                nDupilicate.Top = nShape.Top
            Next
        End If
        ' The range is read after the copies are made. Adding 270 equals turning -90 degrees
        ' modulo 360.
        Dim nRange As PowerPoint.ShapeRange = wSelection.ShapeRange
        nRange.Rotation += 270
    End Sub

    ''' <summary>
    ''' Mirror of the left rotation: same copy step with Ctrl, then +90 degrees.
    ''' </summary>
    Private Sub btnRotateRight90_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnRotateRight90.Click
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then Exit Sub
        Dim wSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim nShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        Dim nShape As PowerPoint.Shape
        Dim n As Integer
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            For n = 0 To nShapes.Count - 1
                nShape = nShapes(n)
                Dim nDupilicate As PowerPoint.Shape = nShape.Duplicate()(1)
                nDupilicate.Left = nShape.Left
                nDupilicate.Top = nShape.Top
            Next
        End If
        Dim nRange As PowerPoint.ShapeRange = wSelection.ShapeRange
        nRange.Rotation += 90
    End Sub

    ''' <summary>
    ''' Shared by two ribbon buttons. Without Ctrl the whole range moves to the front; with Ctrl the
    ''' work is handed to cShapeUtil.DupulicateRange with the same z-order command.
    ''' </summary>
    Private Sub btnBringToFront_Click(sender As Object, e As RibbonControlEventArgs) Handles btnBringToFront.Click, btnBringToFront2.Click
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then Exit Sub
        Dim wRange As PowerPoint.ShapeRange = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange
        If (Control.ModifierKeys And Keys.Control) <> Keys.Control Then
            wRange.ZOrder(MsoZOrderCmd.msoBringToFront)
            Exit Sub
        End If
        cShapeUtil.DupulicateRange(MsoZOrderCmd.msoBringToFront)
    End Sub

    ''' <summary>
    ''' Same pattern as bring-to-front, using msoSendToBack.
    ''' </summary>
    Private Sub btnSendToBack_Click(sender As Object, e As RibbonControlEventArgs) Handles btnSendToBack.Click, btnSendToBack2.Click
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then Exit Sub
        Dim wRange As PowerPoint.ShapeRange = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange
        If (Control.ModifierKeys And Keys.Control) <> Keys.Control Then
            wRange.ZOrder(MsoZOrderCmd.msoSendToBack)
            Exit Sub
        End If
        cShapeUtil.DupulicateRange(MsoZOrderCmd.msoSendToBack)
    End Sub

    Private Sub btnRotateMirrorH_Click(sender As Object, e As RibbonControlEventArgs) Handles btnRotateMirrorH.Click
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then Exit Sub
        RotateMirror(MsoFlipCmd.msoFlipHorizontal)
    End Sub

    Private Sub btnRotateMirrorV_Click(sender As Object, e As RibbonControlEventArgs) Handles btnRotateMirrorV.Click
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then Exit Sub
        RotateMirror(MsoFlipCmd.msoFlipVertical)
    End Sub
    ''' <summary>
    ''' Flips the selection in place, or with Ctrl flips copies and sets each copy against its
    ''' source. Horizontal copies go to the right, or to the left with Shift. Vertical copies go
    ''' below, or above with Shift.
    ''' </summary>
    Private Sub RotateMirror(ByVal Direction As MsoFlipCmd)

        Dim wSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If (Control.ModifierKeys And Keys.Control) <> Keys.Control Then
            wSelection.ShapeRange.Flip(Direction)
            Exit Sub
        End If

        Dim n As Integer

        ' nSelShapes and nDupShapes are filled in the same order, so index n pairs each copy with
        ' its source in the placement loop.
        Dim nSelShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        Dim nDupShapes As New List(Of PowerPoint.Shape)

        For n = 0 To nSelShapes.Count - 1
            Dim nShape As PowerPoint.Shape = nSelShapes(n)
            nShape = nShape.Duplicate()(1)
            nDupShapes.Add(nShape)
        Next

        ' The first Select replaces the selection and the later calls add to it, so the flip acts
        ' only on the copies.
        nDupShapes(0).Select(MsoTriState.msoTrue)
        For n = 1 To nDupShapes.Count - 1
            Dim nShape As PowerPoint.Shape = nDupShapes(n)
            nShape.Select(MsoTriState.msoFalse)
        Next

        wSelection.ShapeRange.Flip(Direction)

        For n = 0 To nDupShapes.Count - 1
            Dim nSelShape As PowerPoint.Shape = nSelShapes(n)
            Dim nDupShape As PowerPoint.Shape = nDupShapes(n)
            ' The distance between the frame origin and the apparent origin is kept, so positions
            ' computed in apparent coordinates convert back to frame Left/Top.
            Dim nApparent As RectangleF = cShapeUtil.ApparentShape(nSelShape)
            Dim nLeftDistance As Single = nSelShape.Left - nApparent.Left
            Dim nTopDistance As Single = nSelShape.Top - nApparent.Top
            ' Worked case: source Left 100, apparent Left 90, apparent width 50. The distance is
            ' 10, so the copy Left is 90+50+10 = 150 without Shift and 90-50+10 = 50 with Shift.
            If Direction = MsoFlipCmd.msoFlipHorizontal Then
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                    nDupShape.Left = nApparent.Left - nApparent.Width + nLeftDistance
                    nDupShape.Top = nApparent.Top + nTopDistance
                Else
                    nDupShape.Left = nApparent.Left + nApparent.Width + nLeftDistance
                    nDupShape.Top = nApparent.Top + nTopDistance
                End If
            Else
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                    nDupShape.Left = nApparent.Left + nLeftDistance
                    nDupShape.Top = nApparent.Top - nApparent.Height + nTopDistance
                Else
                    nDupShape.Left = nApparent.Left + nLeftDistance
                    nDupShape.Top = nApparent.Top + nApparent.Height + nTopDistance
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Flipping both ways equals a 180-degree point reflection. With Ctrl the reflected copies are
    ''' placed diagonally, below-right of the source, or above-left with Shift.
    ''' </summary>
    Private Sub btnRotateSymmetric_Click(sender As Object, e As RibbonControlEventArgs) Handles btnRotateSymmetric.Click
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then Exit Sub

        Dim wSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If (Control.ModifierKeys And Keys.Control) <> Keys.Control Then
            wSelection.ShapeRange.Flip(MsoFlipCmd.msoFlipHorizontal)
            wSelection.ShapeRange.Flip(MsoFlipCmd.msoFlipVertical)
            Exit Sub
        End If

        Dim nSelShape As PowerPoint.Shape
        Dim nDupShape As PowerPoint.Shape
        Dim n As Integer

        Dim nSelShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        Dim nDupShapes As New List(Of PowerPoint.Shape)

        For n = 0 To nSelShapes.Count - 1
            nSelShape = nSelShapes(n)
            nDupShape = nSelShape
            nDupShape = nDupShape.Duplicate()(1)
            nDupShape.Left = nSelShape.Left
            ' This offset is temporary; the placement loop overwrites Left and Top of every copy.
            nDupShape.Top = nSelShape.Top + nDupShape.Height
            nDupShapes.Add(nDupShape)
        Next

        ' Makes the copies the only selected shapes, so the two flips below leave the originals
        ' untouched.
        nDupShapes(0).Select(MsoTriState.msoTrue)
        For n = 1 To nDupShapes.Count - 1
            nDupShape = nDupShapes(n)
            nDupShape.Select(MsoTriState.msoFalse)
        Next

        wSelection.ShapeRange.Flip(MsoFlipCmd.msoFlipHorizontal)
        wSelection.ShapeRange.Flip(MsoFlipCmd.msoFlipVertical)

        For n = 0 To nDupShapes.Count - 1
            nSelShape = nSelShapes(n)
            nDupShape = nDupShapes(n)
            Dim nApparent As RectangleF = cShapeUtil.ApparentShape(nSelShape)
            Dim nLeftDistance As Single = nSelShape.Left - nApparent.Left
            Dim nTopDistance As Single = nSelShape.Top - nApparent.Top
            ' Both axes move by one apparent width and height, using the same distance correction
            ' as RotateMirror.
            If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                nDupShape.Left = nApparent.Left - nApparent.Width + nLeftDistance
                nDupShape.Top = nApparent.Top - nApparent.Height + nTopDistance
            Else
                nDupShape.Left = nApparent.Left + nApparent.Width + nLeftDistance
                nDupShape.Top = nApparent.Top + nApparent.Height + nTopDistance
            End If
        Next
    End Sub

    ''' <summary>
    ''' Groups or ungroups the selection according to modifiers. Ctrl+Shift calls UnGroupAll, Shift
    ''' ungroups one level, Ctrl merges existing groups into one, and no modifier groups the
    ''' selection.
    ''' </summary>
    Private Sub btnGrouplize_Click(sender As Object, e As RibbonControlEventArgs) Handles btnGrouplize.Click, btnGrouplize2.Click
        Dim CTRGrouplize As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim nNewGroup As PowerPoint.Shape
        Dim nModeUnGroup As Boolean = True

        ' nModeUnGroup is always True, so this acts as Select Case True: the first Case whose
        ' condition holds runs. Ctrl+Shift must come before the Shift-only and Ctrl-only tests, or
        ' it would never be reached.
        Select Case nModeUnGroup
            Case ((Control.ModifierKeys And Keys.Shift) = Keys.Shift And (Control.ModifierKeys And Keys.Control) = Keys.Control) ' UnGroupMode
                If cShapeUtil.isSelectedShapeOver(1, "") Then cShapeUtil.UnGroupAll()
                Exit Sub

            Case ((Control.ModifierKeys And Keys.Shift) = Keys.Shift) ' UnGroupMode 
                If cShapeUtil.isSelectedShapeOver(1, "") Then CTRGrouplize.ShapeRange.Ungroup()
                Exit Sub

            Case ((Control.ModifierKeys And Keys.Control) = Keys.Control) ' GroupMode
                If cShapeUtil.isSelectedShapeOver(2, "") Then

                    Dim SelectShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
                    Dim nDupShapes As New List(Of PowerPoint.Shape)

                    Dim nShape As PowerPoint.Shape
                    Dim nShpRange As PowerPoint.ShapeRange

                    'GroupMode時の行動
                    Try
                        ' Only shapes that are groups contribute: each is ungrouped and its
                        ' members are collected. Plain shapes in the selection are left out of the
                        ' new group.
                        For Each nShape In SelectShapes
                            If nShape.Type = MsoShapeType.msoGroup Then
                                nShpRange = nShape.Ungroup
                                For i As Integer = 1 To nShpRange.Count
                                    nDupShapes.Add(nShpRange(i))
                                Next
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "グループ結合")
                        Exit Sub
                    End Try

                    ' By this point the groups have already been ungrouped, so returning here
                    ' leaves them ungrouped.
                    If nDupShapes.Count < 2 Then Exit Sub

                    Dim nIdx As Integer
                    ' Selects the collected members, replacing the old selection on the first one,
                    ' so Group acts on exactly those shapes.
                    For nIdx = 0 To nDupShapes.Count - 1
                        If nIdx = 0 Then
                            nDupShapes(nIdx).Select(MsoTriState.msoTrue)
                        Else
                            nDupShapes(nIdx).Select(MsoTriState.msoFalse)
                        End If
                    Next

                    Try
                        nNewGroup = CTRGrouplize.ShapeRange.Group
                        nNewGroup.Select(MsoTriState.msoTrue)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "グループ結合")
                        Exit Sub
                    End Try
                End If
                Exit Sub

            Case Else ' GroupMode
                If cShapeUtil.isSelectedShapeOver(2, "") Then
                    nNewGroup = CTRGrouplize.ShapeRange.Group
                    nNewGroup.Select(MsoTriState.msoTrue)
                End If
                Exit Sub

        End Select
    End Sub

    ''' <summary>
    ''' Hides the outline of every selected shape, or shows it with Shift. The first error stops the
    ''' loop, so shapes handled before it keep their change.
    ''' </summary>
    Private Sub btnFrameNon_Click(sender As Object, e As RibbonControlEventArgs) Handles btnLineNon.Click
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then Exit Sub
        Dim nList As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        Dim n As Integer
        For n = 0 To nList.Count - 1
            Dim nShape As PowerPoint.Shape = nList(n)
            Try
                If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                    nShape.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
                Else
                    nShape.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "枠無し")
                Exit Sub
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Sends the selected shapes to the back from last to first. With items 1, 2 and 3, item 1 ends
    ''' up at the bottom with 2 above it and then 3, all below the unselected shapes.
    ''' </summary>
    Private Sub btnZOrder_Click(sender As Object, e As RibbonControlEventArgs) Handles btnZOrder.Click, btnZOrder2.Click
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        Dim nSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim nCount As Integer = nSelection.ShapeRange.Count
        Dim n As Integer = nCount
        Do While n >= 1
            nSelection.ShapeRange(n).ZOrder(MsoZOrderCmd.msoSendToBack)
            n = n - 1
        Loop
    End Sub

    ''' <summary>
    ''' Each merge handler needs at least two shapes and refuses a selection that haveLine reports
    ''' as containing a line. It then passes its MergeShapesType to cShapeUtil.MergeShapes.
    ''' </summary>
    Private Sub btnMergeUnion_Click(sender As Object, e As RibbonControlEventArgs) Handles btnMergeUnion.Click
        Dim nSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        If cShapeUtil.haveLine(nSelection.ShapeRange) Then
            MsgBox("線が含まれています。", MsgBoxStyle.Exclamation, "図形の結合")
            Exit Sub
        End If
        cShapeUtil.MergeShapes(MergeShapesType.Union)
    End Sub

    Private Sub btnMergeCombine_Click(sender As Object, e As RibbonControlEventArgs) Handles btnMergeCombine.Click
        Dim nSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        If cShapeUtil.haveLine(nSelection.ShapeRange) Then
            MsgBox("線が含まれています。", MsgBoxStyle.Exclamation, "図形の結合")
            Exit Sub
        End If
        cShapeUtil.MergeShapes(MergeShapesType.Combine)
    End Sub

    Private Sub bthMergeFragment_Click(sender As Object, e As RibbonControlEventArgs) Handles bthMergeFragment.Click
        Dim nSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        If cShapeUtil.haveLine(nSelection.ShapeRange) Then
            MsgBox("線が含まれています。", MsgBoxStyle.Exclamation, "図形の結合")
            Exit Sub
        End If
        cShapeUtil.MergeShapes(MergeShapesType.Fragment)
    End Sub

    Private Sub btnMergeIntersect_Click(sender As Object, e As RibbonControlEventArgs) Handles btnMergeIntersect.Click
        Dim nSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        If cShapeUtil.haveLine(nSelection.ShapeRange) Then
            MsgBox("線が含まれています。", MsgBoxStyle.Exclamation, "図形の結合")
            Exit Sub
        End If
        cShapeUtil.MergeShapes(MergeShapesType.Intersect)
    End Sub

    Private Sub btnergeSubtract_Click(sender As Object, e As RibbonControlEventArgs) Handles btnergeSubtract.Click
        Dim nSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        If cShapeUtil.haveLine(nSelection.ShapeRange) Then
            MsgBox("線が含まれています。", MsgBoxStyle.Exclamation, "図形の結合")
            Exit Sub
        End If
        cShapeUtil.MergeShapes(MergeShapesType.Subtract)
    End Sub

    ''' <summary>
    ''' Exchanges the centres of exactly two shapes while each keeps its own size. For example, a
    ''' shape at Left 0 and width 100 (centre 50) and a shape at Left 200 and width 40 (centre 220)
    ''' end at Left 170 and Left 30.
    ''' </summary>
    Private Sub btnSwap_Click(sender As Object, e As RibbonControlEventArgs) Handles btnSwap.Click
        If Not cShapeUtil.isSelectedShapeOnly(2, "") Then Exit Sub

        Dim nSelection As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        Dim nX1, nY1, nX2, nY2 As Single
        Dim nShape1 As PowerPoint.Shape = nSelection.ShapeRange(1)
        Dim nShape2 As PowerPoint.Shape = nSelection.ShapeRange(2)

        nX1 = nShape1.Left + nShape1.Width / 2
        nY1 = nShape1.Top + nShape1.Height / 2
        nX2 = nShape2.Left + nShape2.Width / 2
        nY2 = nShape2.Top + nShape2.Height / 2
        nShape1.Left = nX2 - nShape1.Width / 2
        nShape1.Top = nY2 - nShape1.Height / 2
        nShape2.Left = nX1 - nShape2.Width / 2
        nShape2.Top = nY1 - nShape2.Height / 2
    End Sub

    ''' <summary>
    ''' Gives every later selected shape the apparent size of the first one. The line message only
    ''' warns; processing continues, and later shapes that are lines are skipped.
    ''' </summary>
    Private Sub btnSizeSame_Click(sender As Object, e As RibbonControlEventArgs) Handles btnSameSize.Click
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        Dim nList As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        If cShapeUtil.isLine(nList(0)) Then MsgBox("最初の選択図形が線です。", MsgBoxStyle.Exclamation, "同一サイズ")
        Dim nApparent0 As RectangleF = cShapeUtil.ApparentShape(nList(0))
        Dim n As Integer
        For n = 1 To nList.Count - 1
            If Not cShapeUtil.isLine(nList(n)) Then
                ' As in the width and height handlers, a target turned a quarter turn takes the
                ' visible width as its frame height.
                If nList(n).Rotation Mod 180 = 90 Then
                    nList(n).Width = nApparent0.Height
                    nList(n).Height = nApparent0.Width
                Else
                    nList(n).Width = nApparent0.Width
                    nList(n).Height = nApparent0.Height
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Matches the apparent width of the first shape. Rotation Mod 180 is 0 for upright or
    ''' upside-down shapes and 90 for quarter-turned ones, whose frame height holds the visible
    ''' width. Any other angle, such as 45, matches no Case and is left unchanged.
    ''' </summary>
    Private Sub btnSameWidth_Click(sender As Object, e As RibbonControlEventArgs) Handles btnSameWidth.Click
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        Dim nList As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        If cShapeUtil.isLine(nList(0)) Then MsgBox("最初の選択図形が線です。", MsgBoxStyle.Exclamation, "同一サイズ")
        Dim nApparent0 As RectangleF = cShapeUtil.ApparentShape(nList(0))
        Dim n As Integer
        Dim nShape As PowerPoint.Shape
        For n = 1 To nList.Count - 1
            nShape = nList(n)
            If Not cShapeUtil.isLine(nShape) Then
                Select Case nShape.Rotation Mod 180
                    Case 0
                        nShape.Width = nApparent0.Width
                    Case 90
                        nShape.Height = nApparent0.Width
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counterpart of the width handler: the first shape's apparent height goes to the frame
    ''' height, or to the frame width when the target is turned a quarter turn.
    ''' </summary>
    Private Sub btnSameHeight_Click(sender As Object, e As RibbonControlEventArgs) Handles btnSameHeight.Click
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        Dim nList As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        If cShapeUtil.isLine(nList(0)) Then MsgBox("最初の選択図形が線です。", MsgBoxStyle.Exclamation, "同一サイズ")
        Dim nApparent0 As RectangleF = cShapeUtil.ApparentShape(nList(0))
        Dim n As Integer
        Dim nShape As PowerPoint.Shape
        For n = 1 To nList.Count - 1
            nShape = nList(n)
            If Not cShapeUtil.isLine(nShape) Then
                Select Case nShape.Rotation Mod 180
                    Case 0
                        nShape.Height = nApparent0.Height
                    Case 90
                        nShape.Width = nApparent0.Height
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the first shape's fill colour and transparency to the others, skipping lines. Only
    ''' the foreground RGB is copied, not gradients or other fill types.
    ''' </summary>
    Private Sub btnColorSame_Click(sender As Object, e As RibbonControlEventArgs) Handles btnColorSame.Click
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        Dim nList As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        If cShapeUtil.isLine(nList(0)) Then MsgBox("最初の選択図形が線です。", MsgBoxStyle.Exclamation, "同一色")
        Dim n As Integer
        Dim nShape As PowerPoint.Shape
        For n = 1 To nList.Count - 1
            nShape = nList(n)
            If Not cShapeUtil.isLine(nShape) Then
                nShape.Fill.ForeColor.RGB = nList(0).Fill.ForeColor.RGB
                nShape.Fill.Transparency = nList(0).Fill.Transparency
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the first shape's outline colour, weight, style and dash style to each later non-line
    ''' shape.
    ''' </summary>
    Private Sub btnFrameSameWidth_Click(sender As Object, e As RibbonControlEventArgs) Handles btnFrameSameWidth.Click
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        Dim nList As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        If cShapeUtil.isLine(nList(0)) Then MsgBox("最初の選択図形が線です。", MsgBoxStyle.Exclamation, "同一枠")
        Dim n As Integer
        Dim nShape As PowerPoint.Shape
        For n = 1 To nList.Count - 1
            nShape = nList(n)
            If Not cShapeUtil.isLine(nShape) Then
                nShape.Line.ForeColor.RGB = nList(0).Line.ForeColor.RGB
                nShape.Line.Weight = nList(0).Line.Weight
                nShape.Line.Style = nList(0).Line.Style
                nShape.Line.DashStyle = nList(0).Line.DashStyle
            End If
        Next
    End Sub
End Class
