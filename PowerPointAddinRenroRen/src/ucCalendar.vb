' Builds month calendars on PowerPoint slides from a shape the user selects as a template, one
' month per slide, for up to 12 consecutive months. btnOK_Click checks the input and applies the
' chosen fill and transparency. It copies the template to the clipboard and builds the first month
' on the current slide. It then adds one slide per extra month, pastes the template there and
' builds that month. The two CreateCalendar overloads lay out a 7-column weekday header, a 6-row
' grid of day cells and a month title above it, then group them. The style combo box decides which
' overload runs: one template cell, or a cell plus a memo text area.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports MSO = Microsoft.Office.Interop
Public Class ucCalendar


    ''' <summary>
    ''' Index 0 is the neutral entry: btnOK_Click rejects it with a message, so the user must pick a
    ''' real style first.
    ''' </summary>
    Private Sub ucCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbxStyle.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Runs in a fixed order: validate the style, selection and month range; record the template
    ''' position; set the slide orientation; color the template and copy it; build the first month;
    ''' then build each later month on a new slide from the clipboard copy.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim objP As MSO.PowerPoint.Presentation
        objP = Globals.ThisAddIn.Application.ActivePresentation
        Dim objSel As MSO.PowerPoint.Selection

        objSel = Globals.ThisAddIn.Application.ActiveWindow.Selection

        Call cShapeUtil.ActiveSlide()

        Dim shprng As PowerPoint.ShapeRange
        Dim i, iEnd As Integer
        Dim shpList As List(Of PowerPoint.Shape)
        Dim shp As PowerPoint.Shape
        Dim fBaseLeft As Single
        Dim fBaseTop As Single
        Dim fSelectedLeft As Single
        Dim fSelectedTop As Single
        Dim fOffsetX As Single
        Dim fOffsetY As Single
        Dim sFirstMonth As String
        Dim dtTarget As Date
        Dim objS As PowerPoint.Slide

        ' Style 1 needs exactly one selected template shape, and style 2 needs a template and a
        ' memo area selected in that order; any other index leaves without changing anything.
        Select Case cbxStyle.SelectedIndex
            Case 0
                MsgBox("スタイルを選択して下さい。", MsgBoxStyle.Exclamation, "カレンダー作成")
                Exit Sub
            Case 1
                If cShapeUtil.isSelectedShapeOnly(1, "テンプレートとして使う図形を指定選択して下さい。") = False Then Exit Sub
                Try
                    ' Reading the text only probes that the shape has a text frame; shapes without
                    ' one throw here, so the user gets a message before any slide is changed.
                    Dim s As String = objSel.ShapeRange(1).TextFrame.TextRange.Text
                Catch ex As Exception
                    MsgBox("使用できない図形です。", MsgBoxStyle.Exclamation, "カレンダー作成")
                    Exit Sub
                End Try
            Case 2
                If cShapeUtil.isSelectedShapeOnly(2, "テンプレート、テキスト領域の順番で、図形を2つ選択して下さい。") = False Then Exit Sub
                Try
                    Dim s As String = objSel.ShapeRange(1).TextFrame.TextRange.Text
                    s = objSel.ShapeRange(2).TextFrame.TextRange.Text
                Catch ex As Exception
                    MsgBox("使用できない図形が含まれています。", MsgBoxStyle.Exclamation, "カレンダー作成")
                    Exit Sub
                End Try
            Case Else
                Exit Sub
        End Select
        ' The fixed-width "yyyyMM" strings compare correctly as text; for example, a start string
        ' of "202312" is greater than an end string of "202401" only if the start is later, so an
        ' end month before the start month is rejected.
        If dtpFirst.Value.ToString("yyyyMM") > dtpLast.Value.ToString("yyyyMM") Then
            MsgBox("終了付は開始月と同じか大きくなければいけません。", MsgBoxStyle.Exclamation, "カレンダー作成")
            Exit Sub
        End If
        ' The month difference between the first days of both months is the number of extra
        ' slides; 0 means a single month, and a January to December range gives 11, the largest
        ' value accepted (12 months).
        iEnd = DateDiff(DateInterval.Month, CDate(dtpFirst.Value.ToString("yyyy/MM") & "/01"), CDate(dtpLast.Value.ToString("yyyy/MM") & "/01"))
        If iEnd > 11 Then
            MsgBox("作成できるのは最大12か月までです。", MsgBoxStyle.Exclamation, "カレンダー作成")
            Exit Sub
        End If

        ' The first saved shape's position is kept as the base so that each pasted template on a
        ' new slide can be put at the same place.
        shpList = cShapeUtil.SaveSelection()
        fBaseLeft = shpList(0).Left
        fBaseTop = shpList(0).Top

        fSelectedLeft = shpList(0).Left
        fSelectedTop = shpList(0).Top


        ' The orientation is set after the position is saved, so that any repositioning it causes
        ' can be measured against the saved values.
        If rbtnVertical.Checked Then
            Globals.ThisAddIn.Application.ActivePresentation.PageSetup.SlideOrientation = Microsoft.Office.Core.MsoOrientation.msoOrientationVertical
        Else
            Globals.ThisAddIn.Application.ActivePresentation.PageSetup.SlideOrientation = Microsoft.Office.Core.MsoOrientation.msoOrientationHorizontal
        End If
        ' The offset is the distance the first shape moved when the orientation was set; it goes
        ' back to its saved spot, and the other saved shapes move by the same amount so their
        ' layout relative to it stays the same.
        fOffsetX = fSelectedLeft - shpList(0).Left
        fOffsetY = fSelectedTop - shpList(0).Top
        shpList(0).Left = fSelectedLeft
        shpList(0).Top = fSelectedTop
        For i = 1 To shpList.Count - 1
            shpList(i).Left = shpList(i).Left + fOffsetX
            shpList(i).Top = shpList(i).Top + fOffsetY
        Next
        ' The "yyyy/MM" form is what CreateCalendar appends "/01" or "/day" to, and it is also the
        ' title text.
        sFirstMonth = dtpFirst.Value.ToString("yyyy/MM")

        Select Case cbxStyle.SelectedIndex
            Case 1
                shp = shpList(0)
                ' The color comes from the swatch picture box set in pbxColorDirect_Click; RGB
                ' packs its R, G and B bytes into the value PowerPoint expects.
                shp.Fill.ForeColor.RGB = RGB(pbxColorDirect.BackColor.R, pbxColorDirect.BackColor.G, pbxColorDirect.BackColor.B)
                ' The numeric control holds a percentage; for example, 25 becomes 0.25
                ' transparency.
                shp.Fill.Transparency = Decimal.Divide(nudTransparency.Value, 100)
                ' The copy is taken before CreateCalendar overwrites the template's text and
                ' duplicates it, so each later paste gets the unchanged, colored template.
                shp.Copy()
                Call CreateCalendar(sFirstMonth, shp)
            Case 2
                With objSel.ShapeRange
                    .Fill.ForeColor.RGB = RGB(pbxColorDirect.BackColor.R, pbxColorDirect.BackColor.G, pbxColorDirect.BackColor.B)
                    .Fill.Transparency = Decimal.Divide(nudTransparency.Value, 100)
                    .Copy()
                End With
                ' Both selected shapes are colored and copied together, so each later paste brings
                ' back the template and memo pair.
                Call CreateCalendar(sFirstMonth, objSel.ShapeRange, txbMemoInitValue.Text)
        End Select

        Select Case cbxStyle.SelectedIndex
            Case 1
                ' Runs iEnd times, one new slide per month after the first; the return codes of
                ' CreateCalendar are not checked, so a rejected template on one slide does not
                ' stop the loop.
                For i = 1 To iEnd

                    ' Months are always counted from the start month's first day, so month-end
                    ' lengths cannot shift the result; for example, a start of 2024/01 with i = 2
                    ' gives 2024/03/01.
                    dtTarget = DateAdd(DateInterval.Month, i, CDate(dtpFirst.Value.ToString("yyyy/MM") & "/01"))
                    sFirstMonth = dtTarget.ToString("yyyy/MM")

                    '新しいスライドの追加
                    With Globals.ThisAddIn.Application.ActivePresentation.Slides
                        objS = .Add(.Count + 1, MSO.PowerPoint.PpSlideLayout.ppLayoutText)
                    End With
                    ' The new slide must be selected because RemovePlaceholder works on the active
                    ' window's selected slide range, not on objS.
                    Globals.ThisAddIn.Application.ActivePresentation.Slides(objS.SlideIndex).Select()

                    'プレースホルダーを削除する
                    Call RemovePlaceholder()
                    ' Placeholders are removed first so that the slide holds only the pasted
                    ' template before the calendar is built around it.
                    shprng = objS.Shapes.Paste()

                    shp = shprng.Item(1)
                    ' Puts the pasted copy at the first slide's template position so every month
                    ' sits in the same place.
                    shp.Left = fBaseLeft
                    shp.Top = fBaseTop
                    sFirstMonth = dtTarget.ToString("yyyy/MM")
                    Call CreateCalendar(sFirstMonth, shp)
                Next


            Case 2
                For i = 1 To iEnd

                    dtTarget = DateAdd(DateInterval.Month, i, CDate(dtpFirst.Value.ToString("yyyy/MM") & "/01"))
                    sFirstMonth = dtTarget.ToString("yyyy/MM")

                    '新しいスライドの追加
                    With Globals.ThisAddIn.Application.ActivePresentation.Slides
                        objS = .Add(.Count + 1, MSO.PowerPoint.PpSlideLayout.ppLayoutText)
                    End With
                    Globals.ThisAddIn.Application.ActivePresentation.Slides(objS.SlideIndex).Select()

                    'プレースホルダーを削除する
                    Call RemovePlaceholder()
                    ' The pasted range keeps the template-then-memo order that the two-shape
                    ' CreateCalendar reads by Item(1) and Item(2).
                    shprng = objS.Shapes.Paste()

                    sFirstMonth = dtTarget.ToString("yyyy/MM")
                    Call CreateCalendar(sFirstMonth, shprng, txbMemoInitValue.Text)
                Next

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Deletes every placeholder shape on the selected slide range; btnOK_Click selects the new
    ''' slide first so this targets it.
    ''' </summary>
    Private Sub RemovePlaceholder()
        Dim li As Long
        Dim objSR As PowerPoint.SlideRange
        Dim shp As PowerPoint.Shape

        objSR = Globals.ThisAddIn.Application.ActiveWindow.Selection.SlideRange
        With objSR
            ' Walking from the last index down means that deleting a shape never shifts the index
            ' of a shape not yet checked.
            For li = .Shapes.Count To 1 Step -1
                shp = .Shapes(li)
                If shp.Type = Microsoft.Office.Core.MsoShapeType.msoPlaceholder Then
                    shp.Delete()
                End If
                shp = Nothing
            Next
        End With
        objSR = Nothing
    End Sub

    ''' <summary>
    ''' Turns the single template shape into a calendar: the template becomes the Sunday header
    ''' cell, and duplicates form the rest of the header, a 42-cell day grid and a title. Code 100
    ''' is returned for a line shape; otherwise objRet is returned unchanged.
    ''' </summary>
    Private Function CreateCalendar(ByVal sMonth As String, ByVal shpAtom As PowerPoint.Shape) As evnobex.evnobexReturns
        Dim objRet As New evnobex.evnobexReturns
        Dim shp, shp2 As PowerPoint.Shape
        Dim fHeight As Single
        Dim li As Integer
        Dim shpList As New List(Of PowerPoint.Shape)
        Dim shpListWeekOfDays As New List(Of PowerPoint.Shape)
        Dim shpListGroup As List(Of PowerPoint.Shape)
        Dim iDay As Integer
        Dim lDOW As New List(Of String)
        Dim sGroupName As String
        Dim dt As Date

        shp = shpAtom
        ' Lines are refused before anything is changed; the caller sees Code 100.
        If cShapeUtil.isLine(shp) Then
            MsgBox("線は指定できません。", MsgBoxStyle.Exclamation, "リージョン")
            objRet.Code = 100
            Return objRet
        End If

        ' The order Sunday to Saturday matches Date.DayOfWeek (Sunday = 0), so grid index and
        ' weekday line up.
        lDOW.Add("日")
        lDOW.Add("月")
        lDOW.Add("火")
        lDOW.Add("水")
        lDOW.Add("木")
        lDOW.Add("金")
        lDOW.Add("土")
        shpList.Clear()
        shpListWeekOfDays.Clear()
        ' Appending "/01" gives the month's first day, whose DayOfWeek is the number of blank
        ' cells at the start of the grid.
        dt = CDate(sMonth & "/01")


        shp = shpAtom
        ' fHeight tracks the top of the row being built and starts at the header row.
        fHeight = shp.Top

        ' The template itself is reused as the Sunday header cell, so the shape passed in is
        ' changed in place.
        shp.TextFrame.TextRange.Text = lDOW.Item(0)
        shp.TextFrame.TextRange.Font.Color.RGB = RGB(255, 0, 0)
        shp.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignCenter
        shpList.Add(shp)

        ' Each duplicate is placed one width to the right of the previous cell, so the seven
        ' header cells sit side by side with no gaps; Saturday is blue, Sunday red and the other
        ' days black.
        For li = 1 To 6
            shp2 = shp.Duplicate()(1)
            shp2.Left = shp.Left + shp.Width
            shp2.Top = shp.Top
            shp2.TextFrame.TextRange.Text = lDOW.Item(li)
            If li = 6 Then
                shp2.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 255)
            Else
                shp2.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
            End If
            shp2.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignCenter
            shpList.Add(shp2)
            ' Select with msoTrue replaces the selection and msoFalse adds to it.
            shp.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            shp2.Select(Microsoft.Office.Core.MsoTriState.msoFalse)

            shp = shp2
        Next

        ' Six rows of seven cells give 42 cells, enough for a 31-day month starting on Saturday (6
        ' blanks + 31 = 37 cells). Each row starts from a fresh duplicate of the template placed
        ' one template height lower.
        For li = 0 To 5
            shp = shpAtom
            fHeight = fHeight + shp.Height
            shp2 = shp.Duplicate()(1)
            shp2.Left = shp.Left
            shp2.Top = fHeight
            shp2.TextFrame.TextRange.Font.Color.RGB = RGB(255, 0, 0)
            shpListWeekOfDays.Add(shp2)
            For li2 As Integer = 1 To 6
                shp2 = shp.Duplicate()(1)
                shp2.Left = shp.Left + shp.Width
                shp2.Top = fHeight
                If li2 = 6 Then
                    shp2.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 255)
                Else
                    shp2.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
                End If

                shpListWeekOfDays.Add(shp2)
                shp.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
                shp2.Select(Microsoft.Office.Core.MsoTriState.msoFalse)
                shp = shp2
            Next
        Next

        iDay = 0
        ' Cells before the first weekday are cleared; for a month starting on Wednesday (DayOfWeek
        ' 3), cells 0 to 2 are blank.
        For li = 0 To dt.DayOfWeek - 1
            shp = shpListWeekOfDays.Item(li)
            shp.TextFrame.TextRange.Text = ""
        Next

        ' Numbering starts at the first weekday cell and keeps counting through the last cell;
        ' with a Wednesday start, cell 3 holds 1 and cell 32 holds 30.
        For li = dt.DayOfWeek To shpListWeekOfDays.Count - 1
            shp = shpListWeekOfDays.Item(li)
            iDay = iDay + 1
            ' IsDate blanks the numbers that run past the month's end; in a 30-day month, day 31
            ' and higher fail here and those cells stay empty.
            If IsDate(sMonth & "/" & iDay) Then
                shp.TextFrame.TextRange.Text = iDay
            Else
                shp.TextFrame.TextRange.Text = ""
            End If
        Next

        shp = shpAtom
        ' The title is a duplicate of the template placed one cell height above it, widened to
        ' span the grid's first row.
        shp2 = shp.Duplicate()(1)
        shp2.Left = shp.Left
        shp2.Top = shp.Top - shp.Height
        ' The width runs from the left edge of cell 0 to the right edge of cell 6, the full
        ' seven-column width.
        shp2.Width = shpListWeekOfDays.Item(6).Left + shpListWeekOfDays.Item(6).Width - shpListWeekOfDays.Item(0).Left
        shp2.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
        shp2.TextFrame.TextRange.Text = sMonth
        shp2.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignCenter
        shpListGroup = New List(Of PowerPoint.Shape)
        shpListGroup.Add(shp2)

        ' The seven header cells are selected and grouped so they move as one.
        For li = 0 To shpList.Count - 1
            If li = 0 Then
                shpList.Item(li).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            Else
                shpList.Item(li).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            End If
        Next
        shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
        shpListGroup.Add(shp)

        ' All 42 grid cells form a second group.
        For li = 0 To shpListWeekOfDays.Count - 1
            If li = 0 Then
                shpListWeekOfDays.Item(li).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            Else
                shpListWeekOfDays.Item(li).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            End If
        Next
        shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
        shpListGroup.Add(shp)

        ' The title, header group and grid group are grouped into one calendar object.
        shpListGroup.Item(0).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
        shpListGroup.Item(1).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
        shpListGroup.Item(2).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
        shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()

        Return objRet
    End Function
    ''' <summary>
    ''' Two-shape version: Item(1) is the day-number template and Item(2) the memo area, and each
    ''' day cell is a group of the two. Memo boxes of valid days get sMemoInit. The header comes
    ''' from a copy of the first shape, so the originals become the first grid cell.
    ''' </summary>
    Private Function CreateCalendar(ByVal sMonth As String, ByVal shprngAtom As PowerPoint.ShapeRange _
                                    , ByVal sMemoInit As String) As evnobex.evnobexReturns
        Dim objRet As New evnobex.evnobexReturns
        Dim shp, shp2, shpDummy, shpLine As PowerPoint.Shape
        Dim fHeight As Single
        Dim li As Integer
        Dim shpList As New List(Of PowerPoint.Shape)
        Dim shpListWeekOfDays As New List(Of PowerPoint.Shape)
        Dim shpListGroup As List(Of PowerPoint.Shape)
        Dim iDay As Integer
        Dim lDOW As New List(Of String)
        Dim sGroupName As String
        Dim dt As Date
        Dim shpH1, shpH2 As PowerPoint.Shape

        ' Both shapes are checked for lines before anything is duplicated.
        shp = shprngAtom.Item(1)
        If cShapeUtil.isLine(shp) Then
            MsgBox("線は指定できません。", MsgBoxStyle.Exclamation, "リージョン")
            objRet.Code = 100
            Return objRet
        End If
        shp = shprngAtom.Item(2)
        If cShapeUtil.isLine(shp) Then
            MsgBox("線は指定できません。", MsgBoxStyle.Exclamation, "リージョン")
            objRet.Code = 100
            Return objRet
        End If
        shpH1 = shprngAtom.Item(1)
        shpH2 = shprngAtom.Item(2)

        lDOW.Add("日")
        lDOW.Add("月")
        lDOW.Add("火")
        lDOW.Add("水")
        lDOW.Add("木")
        lDOW.Add("金")
        lDOW.Add("土")
        shpList.Clear()
        shpListWeekOfDays.Clear()
        dt = CDate(sMonth & "/01")

        ' The header row is built from a duplicate placed one height above the template, so the
        ' template keeps its own place in the grid.
        shp = shpH1.Duplicate()(1)
        shpDummy = shp
        shp.Left = shpH1.Left
        shp.Top = shpH1.Top - shpH1.Height
        ' Top plus height brings fHeight back to shpH1's top, so the first grid row sits where the
        ' template was.
        fHeight = shp.Top + shp.Height


        shp.TextFrame.TextRange.Text = lDOW.Item(0)
        shp.TextFrame.TextRange.Font.Color.RGB = RGB(255, 0, 0)
        shp.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignCenter
        shpList.Add(shp)

        For li = 1 To 6
            shp2 = shp.Duplicate()(1)
            shp2.Left = shp.Left + shp.Width
            shp2.Top = shp.Top
            shp2.TextFrame.TextRange.Text = lDOW.Item(li)
            If li = 6 Then
                shp2.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 255)
            Else
                shp2.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
            End If
            shp2.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignCenter
            shpList.Add(shp2)
            shp.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            shp2.Select(Microsoft.Office.Core.MsoTriState.msoFalse)

            shp = shp2
        Next

        ' The template and memo area are grouped into one cell; the later code treats
        ' GroupItems(1) as the day number and GroupItems(2) as the memo.
        shpH1.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
        shpH2.Select(Microsoft.Office.Core.MsoTriState.msoFalse)
        shpLine = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
        shp = shpLine
        shpListWeekOfDays.Add(shpLine)

        ' The first grid row is built from the grouped cell rightwards, as in the single-shape
        ' layout, with colors set on the day-number item only.
        For li = 1 To 6

            shp2 = shp.Duplicate()(1)
            shp2.Left = shp.Left + shp.Width
            shp2.Top = fHeight
            If li = 6 Then
                shp2.GroupItems(1).TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 255)
            Else
                shp2.GroupItems(1).TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
            End If
            shpListWeekOfDays.Add(shp2)
            shp.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            shp2.Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            shp = shp2


        Next
        ' The remaining five rows make 42 cells in all; each row steps down by the grouped cell's
        ' height, which includes the memo area.
        For li = 1 To 5
            shp = shpLine
            fHeight = fHeight + shp.Height
            shp2 = shp.Duplicate()(1)
            shp2.Left = shp.Left
            shp2.Top = fHeight
            shp2.GroupItems(1).TextFrame.TextRange.Font.Color.RGB = RGB(255, 0, 0)
            shpListWeekOfDays.Add(shp2)
            For li2 As Integer = 1 To 6
                shp2 = shp.Duplicate()(1)
                shp2.Left = shp.Left + shp.Width
                shp2.Top = fHeight
                If li2 = 6 Then
                    shp2.GroupItems(1).TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 255)
                Else
                    shp2.GroupItems(1).TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
                End If

                shpListWeekOfDays.Add(shp2)
                shp.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
                shp2.Select(Microsoft.Office.Core.MsoTriState.msoFalse)
                shp = shp2
            Next
        Next

        iDay = 0
        ' Both the number and the memo of each leading blank cell are cleared.
        For li = 0 To dt.DayOfWeek - 1
            shp = shpListWeekOfDays.Item(li).GroupItems(1)
            shp.TextFrame.TextRange.Text = ""
            shp = shpListWeekOfDays.Item(li).GroupItems(2)
            shp.TextFrame.TextRange.Text = ""
        Next

        ' The same counting and IsDate check as the single-shape version, applied to the
        ' day-number item of each group.
        For li = dt.DayOfWeek To shpListWeekOfDays.Count - 1
            shp = shpListWeekOfDays.Item(li)
            iDay = iDay + 1
            If IsDate(sMonth & "/" & iDay) Then
                shp.GroupItems(1).TextFrame.TextRange.Text = iDay
                ' Memo text is written only into cells with a valid day; out-of-month cells get
                ' both boxes cleared.
                shp.GroupItems(2).TextFrame.TextRange.Text = IIf(sMemoInit.Length > 0, sMemoInit, "")
            Else
                shp.GroupItems(1).TextFrame.TextRange.Text = ""
                shp.GroupItems(2).TextFrame.TextRange.Text = ""
            End If
        Next

        ' The title is made from the Sunday header cell, so it sits one row above the header, not
        ' above the grid.
        shp = shpDummy
        shp2 = shp.Duplicate()(1)
        shp2.Left = shp.Left
        shp2.Top = shp.Top - shp.Height
        shp2.Width = shpListWeekOfDays.Item(6).Left + shpListWeekOfDays.Item(6).Width - shpListWeekOfDays.Item(0).Left
        shp2.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
        shp2.TextFrame.TextRange.Text = sMonth
        shp2.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignCenter
        shpListGroup = New List(Of PowerPoint.Shape)
        shpListGroup.Add(shp2)

        For li = 0 To shpList.Count - 1
            If li = 0 Then
                shpList.Item(li).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            Else
                shpList.Item(li).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            End If
        Next
        shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
        shpListGroup.Add(shp)

        For li = 0 To shpListWeekOfDays.Count - 1
            If li = 0 Then
                shpListWeekOfDays.Item(li).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            Else
                shpListWeekOfDays.Item(li).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            End If
        Next
        shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
        shpListGroup.Add(shp)

        shpListGroup.Item(0).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
        shpListGroup.Item(1).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
        shpListGroup.Item(2).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
        shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
        Return objRet
    End Function

    ''' <summary>
    ''' The picture box works as a color swatch; its BackColor is the fill applied to the template
    ''' in btnOK_Click, so a cancelled dialog keeps the old color.
    ''' </summary>
    Private Sub pbxColorDirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxColorDirect.Click
        Dim objFrm As System.Windows.Forms.ColorDialog

        objFrm = New System.Windows.Forms.ColorDialog
        objFrm.Color = pbxColorDirect.BackColor
        objFrm.AllowFullOpen = True
        objFrm.FullOpen = True
        objFrm.SolidColorOnly = False

        If objFrm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            pbxColorDirect.BackColor = objFrm.Color
        End If

    End Sub

    ''' <summary>
    ''' Only fixed-pitch fonts from 8 to 96 points can be chosen; the dialog preselects a default
    ''' font, and only the chosen font's name is kept in the text box.
    ''' </summary>
    Private Sub btnFixedFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFixedFont.Click
        Dim objFrm As New FontDialog

        objFrm.Font = New Font("ＭＳ ゴシック", 10.5)
        objFrm.Color = Color.Black
        objFrm.MinSize = 8
        objFrm.MaxSize = 96
        objFrm.FontMustExist = True
        objFrm.AllowVerticalFonts = False
        objFrm.ShowColor = True
        objFrm.ShowEffects = False
        objFrm.FixedPitchOnly = True
        objFrm.AllowVectorFonts = False

        If objFrm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txbFixedFont.Text = objFrm.Font.Name
        End If

    End Sub

    ''' <summary>
    ''' Puts the chosen font name on the clipboard. btnOK_Click copies the template again on every
    ''' run, so this does not affect later pastes.
    ''' </summary>
    Private Sub btnFontNameCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontNameCopy.Click
        If txbFixedFont.Text.Length = 0 Then
            MsgBox("フォントを選択して下さい。", MsgBoxStyle.Exclamation, "カレンダー作成")
            Exit Sub
        End If
        Clipboard.SetText(txbFixedFont.Text)
    End Sub
End Class
