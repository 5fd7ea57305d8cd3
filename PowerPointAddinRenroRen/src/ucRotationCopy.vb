' Lays a rotated copy fan around the selected shape and clears shapes marked by a red outline.
' Each button works out a copy count from the angle box and calls RotationCopy. RotationCopy turns
' the selection into one source shape and asks RotateUnit for each copy, in either fixed or random
' length mode. The resulting list starts with the source and then holds the copies in angle order.
' The half and full buttons pass that list to DeleteMarkedShapes, which opens groups and deletes
' every shape whose visible outline is pure red.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class ucRotationCopy


	Private Sub frmCopyRotation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' These defaults make RotateUnit take the fixed branch until the user picks random mode.
		rbtnHeighatFixed.Checked = True
		rbtnDirectionOutToIn.Checked = True

	End Sub

	Private Sub btnCopyRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyRotate.Click

		Dim rtn As evnobex.evnobexReturns

		' A single copy is requested, so on success the list holds the source and one copy turned
		' by the angle box value; selecting the last item selects that copy.
		rtn = Me.RotationCopy(1, nudAngle.Value)

		If rtn.Code = 0 Then

			Dim lstShpResult As List(Of Microsoft.Office.Interop.PowerPoint.Shape) = rtn.Value

			If lstShpResult.Count > 0 Then
				lstShpResult(lstShpResult.Count - 1).Select()
			End If

		End If

	End Sub

	Private Sub btnCopyRotateHalf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyRotateHalf.Click

		Dim rtn As evnobex.evnobexReturns
		Dim nTimes As Integer

		nTimes = System.Math.Ceiling(360 / nudAngle.Value)
		' With a 30 degree angle, Ceiling(360/30)=12 and 12/2-1=5 copies at 30 to 150 degrees,
		' which cover half a turn together with the source at 0.
		nTimes = (nTimes / 2) - 1

		rtn = Me.RotationCopy(nTimes, nudAngle.Value)

		If rtn.Code = 0 Then

			Dim lstShpResult As List(Of Microsoft.Office.Interop.PowerPoint.Shape) = rtn.Value


			Me.DeleteMarkedShapes(lstShpResult)


		End If

	End Sub
	Private Sub btnCopyRotateFull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyRotateFull.Click

		Dim rtn As evnobex.evnobexReturns
		Dim nTimes As Integer

		nTimes = System.Math.Ceiling(360 / nudAngle.Value)
		' With a 30 degree angle this gives 11 copies at 30 to 330 degrees, so the source and the
		' copies fill a full turn without repeating 360.
		nTimes = nTimes - 1

		rtn = Me.RotationCopy(nTimes, nudAngle.Value)

		If rtn.Code = 0 Then

			Dim lstShpResult As List(Of Microsoft.Office.Interop.PowerPoint.Shape) = rtn.Value

			Me.DeleteMarkedShapes(lstShpResult)


		End If

	End Sub


	''' <summary>
	''' Returns Code 100 with Value Nothing when it aborts. On success it returns Code 0 with Value
	''' holding the source and then nTimes copies, each turned by nIncrementAngle times its index.
	''' </summary>
	Private Function RotationCopy(ByVal nTimes As Integer, ByVal nIncrementAngle As Single) As evnobex.evnobexReturns

		'ねじりコピー
		Dim rtn As New evnobex.evnobexReturns
		rtn.Value = Nothing

		If cShapeUtil.isSelectedShapeOver(1, "") = False Then
			rtn.Code = 100
			Return rtn
		End If

		' This check runs in random mode only, so a min at or above max blocks a random copy.
		If rbtnHeighatFixed.Checked = False AndAlso nudRandomMin.Value >= nudRandomMax.Value Then
			MsgBox("ランダム値の最小値は最大値より小さくして下さい。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "長さランダム")
			rtn.Code = 100
			Return rtn
		End If

		Dim selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
		Dim shpSrc As PowerPoint.Shape
		Dim shpNew As PowerPoint.Shape

		'オブジェクトをシェイプ配列に格納
		selection.Copy()

		' Several selected shapes are grouped into one shape so that every copy turns as a single
		' unit.
		If selection.ShapeRange.Count = 1 Then

			shpSrc = selection.ShapeRange(1)

		Else

			shpSrc = selection.ShapeRange.Group()

		End If

		If rbtnHeighatFixed.Checked = False Then

			' Random mode copies are built from an unrotated source, so a rotated source stops the
			' run here before any copy is made.
			If shpSrc.Rotation <> 0 Then
				MsgBox("ランダムの場合、元になる図形の回転角は0度でなければいけません。", MsgBoxStyle.Critical, "コピー回転")
				rtn.Code = 100
				Return rtn
			End If

		End If

		Dim lstShpAdd As New List(Of Microsoft.Office.Interop.PowerPoint.Shape)

		' One Random serves the whole loop, so the copies draw successive values instead of
		' reseeding each time.
		Dim rnd As New Random

		lstShpAdd.Add(shpSrc)
		For n = 1 To nTimes

			' The angle is absolute, not cumulative: with 30 degrees the copies get 30, 60, 90 and
			' so on.
			shpNew = Me.RotateUnit(shpSrc, rnd, nIncrementAngle * n)

			' Copies made before a failure stay on the slide but are not returned.
			If shpNew Is Nothing = True Then
				rtn.Code = 100
				Return rtn
			End If

			lstShpAdd.Add(shpNew)

		Next


		rtn.Value = lstShpAdd
		Return rtn

	End Function

	Private Function RotateUnit(ByVal shpSrc As PowerPoint.Shape, ByVal rnd As Random, ByVal nAngle As Single) As PowerPoint.Shape

		Dim shpNew As PowerPoint.Shape = Nothing
		Dim rtnCopy As evnobex.evnobexReturns
		Dim rand As Integer
		Dim randmax As Integer
		Dim iDirection As Integer

		' Select Case True runs the first radio button branch that is checked; if neither is
		' checked, shpNew stays Nothing and the caller aborts.
		Select Case True

			Case rbtnHeighatFixed.Checked
				shpNew = cShapeUtil.CopyRotate(shpSrc, nAngle)
				If shpNew Is Nothing = True Then
					MsgBox("エラーが発生しました。" & vbCrLf & _
					 "グループを作り直して下さい。", MsgBoxStyle.Critical, "図形コピー")
					Return Nothing
				End If

			Case rbtnRandomOuter.Checked
				' Next excludes the upper bound, so min 10 and max 20 gives a length from 10 to
				' 19; the same value is passed for both rand and randmax.
				rand = rnd.Next(nudRandomMin.Value, nudRandomMax.Value)
				randmax = rand
				If rbtnDirectionOutToIn.Checked = True Then
					iDirection = cShapeUtil.rnddirection.iOutToIn
				Else
					iDirection = cShapeUtil.rnddirection.iInToOut
				End If
				' This overload reports failure through Code and ErrorMessage, while the fixed
				' mode overload returns Nothing.
				rtnCopy = cShapeUtil.CopyRotate(shpSrc, nAngle, rand, randmax, iDirection)
				If rtnCopy.Code <> 0 Then
					MsgBox(rtnCopy.ErrorMessage, MsgBoxStyle.Critical, "図形コピー")
					Return Nothing
				End If
				shpNew = rtnCopy.Value

		End Select

		Return shpNew

	End Function

	''' <summary>
	''' Collects marked shapes first and deletes them only after the scan, so deletion does not
	''' disturb the shape ranges being walked. Marked means a visible outline equal to RGB(255,0,0).
	''' </summary>
	Private Sub DeleteMarkedShapes(ByVal lstShpAdd As List(Of Microsoft.Office.Interop.PowerPoint.Shape))

		Dim lstSelectedShape As New List(Of PowerPoint.Shape)

		For n = 0 To lstShpAdd.Count - 1

			Dim shp As Microsoft.Office.Interop.PowerPoint.Shape = lstShpAdd(n)

			If shp.Type = Microsoft.Office.Core.MsoShapeType.msoGroup Then

				'グループの場合

				Dim shprng As PowerPoint.ShapeRange
				Dim shpInner As PowerPoint.Shape
				Dim nCntInnerShp As Integer

				' Ungroup dissolves the group even when nothing inside is marked. Only one level
				' is opened; nested groups are searched without being ungrouped.
				shprng = shp.Ungroup()

				nCntInnerShp = shprng.Count

				For m = 1 To nCntInnerShp

					shpInner = shprng(m)

					If cShapeUtil.isGroup(shpInner) = True Then

						' Nested groups are searched in place and their marked members are added
						' without being ungrouped.
						Me.GroupSearchByColor(shpInner, 0, RGB(255, 0, 0), lstSelectedShape)

					ElseIf shpInner.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue Then

						If shpInner.Line.ForeColor.RGB = RGB(255, 0, 0) Then

							lstSelectedShape.Add(shpInner)

						End If

					End If

				Next


			Else

				If shp.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue Then

					If shp.Line.ForeColor.RGB = RGB(255, 0, 0) Then

						lstSelectedShape.Add(shp)

					End If

				End If

			End If


		Next


		For n = 0 To lstSelectedShape.Count - 1

			lstSelectedShape(n).Delete()

		Next


	End Sub

	''' <summary>
	''' Walks GroupItems recursively and appends each non group member whose visible outline equals
	''' ShpClr to lstShpDelete. nAlpha is only passed down.
	''' </summary>
	Private Sub GroupSearchByColor(ByVal shpSrc As PowerPoint.Shape, ByVal nAlpha As Single, ByVal ShpClr As Integer, ByVal lstShpDelete As List(Of PowerPoint.Shape))

		'グループの中の図形
		Dim shpInner As PowerPoint.Shape
		Dim nCntInnerShp As Integer

		If cShapeUtil.isGroup(shpSrc) = True Then

			Try
				nCntInnerShp = shpSrc.GroupItems.Count
			Catch ex As Exception
				' If the group's items cannot be counted, this group adds nothing and the search
				' goes on with the caller's other shapes.
				Return
			End Try

			For n = 1 To nCntInnerShp

				'グループ内の図形を逐次取得
				shpInner = shpSrc.GroupItems(n)

				If cShapeUtil.isGroup(shpInner) = True Then

					'入れ子グループの場合

					Me.GroupSearchByColor(shpInner, nAlpha, ShpClr, lstShpDelete)


				Else

					'図形を逐次選択
					If shpInner.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue Then

						If shpInner.Line.ForeColor.RGB = ShpClr Then

							lstShpDelete.Add(shpInner)

						End If

					End If

				End If

			Next


		End If


	End Sub

	Private Sub btnDeleteColorSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteColorSet.Click

		If cShapeUtil.isSelectedShapeOver(1, "") = False Then Exit Sub

		Me.SetDeleteLine()

	End Sub

	Private Sub pbxColorDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxColorDelete.Click

		If cShapeUtil.isSelectedShapeOver(1, "") = False Then Exit Sub

		Me.SetDeleteLine()

	End Sub

	''' <summary>
	''' Gives each selected non line shape a visible outline in the picture box color.
	''' DeleteMarkedShapes matches only pure red, so these shapes are deleted later only when that
	''' color is red.
	''' </summary>
	Private Sub SetDeleteLine()

		Dim selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
		Dim shp As Microsoft.Office.Interop.PowerPoint.Shape

		For n = 1 To selection.ShapeRange.Count

			shp = selection.ShapeRange(n)

			' Shapes that cShapeUtil.isLine reports as lines keep their outline unchanged.
			If cShapeUtil.isLine(shp) = False Then

				shp.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
				Dim clrDelete As Color = Me.pbxColorDelete.BackColor
				' The color's R, G and B are packed into the integer form that Office color
				' properties use.
				shp.Line.ForeColor.RGB = RGB(clrDelete.R, clrDelete.G, clrDelete.B)

			End If

		Next

	End Sub

	''' <summary>
	''' Applies the same marked shape cleanup to the current selection without copying anything.
	''' </summary>
	Private Sub btnDeleteShapes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteShapes.Click

		If cShapeUtil.isSelectedShapeOver(1, "") = False Then Exit Sub

		Dim selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
		Dim lstShpSrc As New List(Of Microsoft.Office.Interop.PowerPoint.Shape)

		For n = 1 To selection.ShapeRange.Count

			lstShpSrc.Add(selection.ShapeRange(n))

		Next

		Me.DeleteMarkedShapes(lstShpSrc)

	End Sub
	''' <summary>
	''' No Handles clause is attached, so nothing here wires this procedure to a control event.
	''' </summary>
	Private Sub btnCopyRotateAll_Click_back(ByVal sender As System.Object, ByVal e As System.EventArgs)

		If cShapeUtil.isSelectedShapeOver(1, "") = False Then Exit Sub

		If nudRandomMin.Value >= nudRandomMax.Value Then
			MsgBox("ランダム値の最小値は最大値より小さくして下さい。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "長さランダム")
			Exit Sub
		End If


		Dim shpSrc As PowerPoint.Shape
		Dim selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
		Dim shpNew As PowerPoint.Shape

		selection.Copy()

		Dim nTimes As Integer

		nTimes = System.Math.Ceiling(360 / nudAngle.Value)
		' An even count is halved and an odd count gives the full turn: 30 degrees gives 12 and
		' then 5 copies, while 40 degrees gives 9 and then 8 copies.
		If nTimes Mod 2 = 0 Then
			nTimes = nTimes / 2 - 1
		Else
			nTimes = nTimes - 1
		End If

		If selection.ShapeRange.Count = 1 Then

			shpSrc = selection.ShapeRange(1)

		Else

			shpSrc = selection.ShapeRange.Group()

		End If

		If rbtnHeighatFixed.Checked = False Then

			If shpSrc.Rotation <> 0 Then

				MsgBox("ランダムの場合、元になる図形の回転角は0度でなければいけません。", MsgBoxStyle.Critical, "コピー回転")

			End If

		End If


		Dim lstShpAdd As New List(Of Microsoft.Office.Interop.PowerPoint.Shape)

		Dim rnd As New Random

		lstShpAdd.Add(shpSrc)
		For n = 1 To nTimes

			shpNew = Me.RotateUnit(shpSrc, rnd, nudAngle.Value * n)

			If shpNew Is Nothing = True Then
				Exit Sub
			End If

			lstShpAdd.Add(shpNew)

		Next

		' An odd copy count returns here with the source selected and skips the deletion step.
		If nTimes Mod 2 <> 0 Then
			shpSrc.Select()
			Exit Sub
		End If

		DeleteMarkedShapes(lstShpAdd)

	End Sub

End Class
