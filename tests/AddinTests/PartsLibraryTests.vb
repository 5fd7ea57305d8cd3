Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' The shape parts library pane: ucAutoShape registers the selection as a .oasx part in a
''' folder under Documents\WeOffice\WeAutoShape\Data, pastes it back, and frmSearchOasX finds it by tag.
''' Each test works in a folder of its own there and removes it afterwards.
''' </summary>
Public Class PartsLibraryTests
    Implements IDisposable

    ''' <summary>
    ''' Tests read the active slide through App and compare m_host.Messages, in order, with the
    ''' messages the pane reports.
    ''' </summary>
    Private ReadOnly m_host As New AddinHost()
    ''' <summary>
    ''' The Guid in "N" format adds 32 hex digits with no hyphens, so each test instance gets its
    ''' own leaf folder under the Data folder the pane lists.
    ''' </summary>
    Private ReadOnly m_sFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\WeOffice\WeAutoShape\Data\PartsLibraryTests" & Guid.NewGuid().ToString("N")

    Public Sub New()
        ' The folder must exist before the pane opens, or the tree would not contain it. Clearing
        ' the clipboard keeps an earlier test's contents out of the paste checks.
        IO.Directory.CreateDirectory(m_sFolder)
        Clipboard.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' OpenForms is copied into a list first, because disposing a form removes it from that
        ' collection while it is being enumerated.
        For Each frm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            frm.Dispose()
        Next
        ' The recursive delete also removes subfolders such as 下層 and 複写先 and every registered
        ' .oasx file.
        IO.Directory.Delete(m_sFolder, True)
    End Sub

    Private ReadOnly Property Shapes As PowerPoint.Shapes
        Get
            ' Shapes added here are counted and compared by the tests, and Shapes(1) is the first
            ' one, since the collection is 1-based.
            Return m_host.App.ActiveWindow.View.Slide.Shapes
        End Get
    End Property

    ''' <summary>Opens the pane and selects this test's folder in its tree, which fills the grid.</summary>
    Private Function OpenLibrary(sButton As String, Optional sLeaf As String = Nothing) As UserControl
        Dim uc As UserControl = OpenPane(sButton)
        ' Searches the tree breadth-first from the first root. Children are appended to lst as
        ' each node is visited, so i walks every level in turn. If i passes lst.Count, the whole
        ' tree was visited without a match and the test fails. A node matches when the file name
        ' of its Tag path equals sLeaf, or this test's own folder name when sLeaf is Nothing; for
        ' example, sLeaf "下層" matches the node whose Tag ends in \下層.
        Dim tv As TreeView = Member(uc, "tvFolder")
        Dim lst As New List(Of TreeNode) From {tv.Nodes(0)}
        For i As Integer = 0 To Integer.MaxValue
            If i >= lst.Count Then Throw New Exception("folder not in the tree")
            If IO.Path.GetFileName(CStr(lst(i).Tag)) = If(sLeaf, IO.Path.GetFileName(m_sFolder)) Then
                tv.SelectedNode = lst(i)
                Return uc
            End If
            lst.AddRange(lst(i).Nodes.Cast(Of TreeNode))
        Next
        Return uc
    End Function

    ''' <summary>Clicks an item of the pane's context menus.</summary>
    Private Shared Sub ClickMenu(uc As UserControl, sItem As String)
        ' Invokes the protected OnClick directly, so the item's Click handlers run without the
        ' context menu being shown.
        GetType(ToolStripItem).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Member(uc, sItem), {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a menu item that opens a dialog, and hands the dialog to act, which answers it, once it shows.</summary>
    Private Shared Sub ClickMenu(uc As UserControl, sItem As String, sForm As String, act As Action(Of Form))
        Dim exAct As Exception = Nothing
        Dim bSeen As Boolean = False
        ' Click handling runs synchronously, so act must answer and close the dialog or ClickMenu
        ' never returns. An exception thrown inside the callback is stored here instead, because
        ' it would not reach the test, and is rethrown after the click.
        Dim tmr As Timer = AddinHost.WhenShown(sForm, Sub(frm)
                                                         bSeen = True
                                                         Try
                                                             act(frm)
                                                         Catch ex As Exception
                                                             exAct = ex
                                                         End Try
                                                     End Sub)
        ClickMenu(uc, sItem)
        ' Stopped once the click returns, so a later form with the same name is not answered by
        ' this act.
        tmr.Stop()
        If exAct IsNot Nothing Then Throw New Exception(sForm, exAct)
        Assert.True(bSeen, sForm & " did not open")
    End Sub

    ''' <summary>Registers the selection through 部品登録 and ATSPfrmSaveAsOasx.</summary>
    Private Sub Register(uc As UserControl, sName As String, sTags As String)
        ' Tags go into the dialog one per line, separated by vbCrLf.
        ClickMenu(uc, "tsmiPasteFromClipboard", "ATSPfrmSaveAsOasx",
                    Sub(frm)
                        frm.Controls.Find("txbFileName", True)(0).Text = sName
                        frm.Controls.Find("txbTags", True)(0).Text = sTags
                        Press(frm, "btnOK")
                    End Sub)
    End Sub

    Private Shared Sub DoubleClickCell(dgv As DataGridView, nCol As Integer, nRow As Integer)
        ' Sets the current cell as a first click would, then raises the protected
        ' OnCellMouseDoubleClick with a left-button, two-click event at (5,5) in the cell, which
        ' pastes the cell's part.
        dgv.CurrentCell = dgv(nCol, nRow)
        Dim e As New DataGridViewCellMouseEventArgs(nCol, nRow, 5, 5, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {e})
    End Sub

    Private Shared Function Box(shp As PowerPoint.Shape) As String
        ' Gives a signature of one shape. Enums format as names and geometry rounds to one
        ' decimal, so shp1 gives "msoAutoShape msoShapeRectangle 40.0 50.0 120.0 60.0 200", since
        ' RGB(200,0,0) is 200.
        Return String.Format("{0} {1} {2:0.0} {3:0.0} {4:0.0} {5:0.0} {6}", shp.Type, shp.AutoShapeType, shp.Left, shp.Top, shp.Width, shp.Height, shp.Fill.ForeColor.RGB)
    End Function

    <Fact>
    Public Sub RegisteredPartPastesBackAsTheSameShapes()
        Dim shp1 = Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 40, 50, 120, 60)
        shp1.Fill.ForeColor.RGB = RGB(200, 0, 0)
        Dim shp2 = Shapes.AddShape(MsoAutoShapeType.msoShapeOval, 180, 90, 50, 70)
        ' msoFalse adds the oval to the selection instead of replacing it, so both shapes are
        ' registered.
        shp1.Select(MsoTriState.msoTrue)
        shp2.Select(MsoTriState.msoFalse)
        Dim lstExpected As New List(Of String) From {Box(shp1), Box(shp2)}
        Dim uc = OpenLibrary("btnAutoShape")

        Register(uc, "二つの図形", "赤い四角" & vbCrLf & "円")

        Assert.True(IO.File.Exists(m_sFolder & "\二つの図形.oasx"), String.Join(" / ", m_host.Messages))
        ' With the originals deleted and the clipboard cleared, any shapes on the slide after the
        ' double-click can only come from the .oasx file.
        shp1.Delete()
        shp2.Delete()
        Clipboard.Clear()
        Dim dgv As DataGridView = Member(uc, "dgvImage")
        ' Each grid cell's Tag holds a cAutoShapeInfo whose sFile is the part's path.
        Assert.Equal("二つの図形.oasx", IO.Path.GetFileName(DirectCast(dgv(0, 0).Tag, PowerPointAddinRenroRen.cAutoShapeInfo).sFile))
        DoubleClickCell(dgv, 0, 0)

        ' The whole slide must match in order, so the paste restores both shapes with their type,
        ' geometry and fill.
        Assert.Equal(lstExpected, Shapes.Cast(Of PowerPoint.Shape).Select(AddressOf Box).ToList())
    End Sub

    ''' <summary>Registers one triangle as 三角.oasx with the tags 山 and 三角形 in the folder the pane shows.</summary>
    Private Function RegisterTriangle(sButton As String, Optional sLeaf As String = Nothing) As UserControl
        ' Select() with no argument replaces the selection, so the triangle alone is registered.
        Shapes.AddShape(MsoAutoShapeType.msoShapeIsoscelesTriangle, 30, 40, 80, 60).Select()
        Dim uc = OpenLibrary(sButton, sLeaf)
        Register(uc, "三角", "山" & vbCrLf & "三角形")
        Return uc
    End Function

    Private Function OpenForm(sName As String) As Form
        ' Last picks the most recently opened form of that name, if several are open.
        Return Application.OpenForms.Cast(Of Form).Last(Function(frm) frm.Name = sName)
    End Function

    <Fact>
    Public Sub TagSearchFindsThePartBelowTheFolderAndMissesAWrongTag()
        IO.Directory.CreateDirectory(m_sFolder & "\下層")
        Dim uc = RegisterTriangle("btnAutoShape", "下層")
        ' Recorded before the triangle is deleted, for comparison with the shape the search pastes
        ' back.
        Dim sExpected As String = Box(Shapes(1))
        Shapes(1).Delete()
        DirectCast(Member(uc, "tsbtnSearchOasx"), ToolStripButton).PerformClick()
        Dim frm As Form = OpenForm("frmSearchOasX")
        Dim dgv As DataGridView = frm.Controls.Find("dgvSearchResult", True)(0)
        Dim ckbx As CheckBox = frm.Controls.Find("ckbxDeepSearch", True)(0)
        ' The search form starts with the folder the pane shows.
        Assert.Equal("下層", IO.Path.GetFileName(frm.Controls.Find("txbFolderName", True)(0).Text))

        ' The search now starts one level above the part, so only a deep search can reach 下層.
        frm.Controls.Find("txbFolderName", True)(0).Text = m_sFolder
        frm.Controls.Find("txbTagWord", True)(0).Text = "^三角"
        ckbx.Checked = False
        Press(frm, "btnSearch")
        ' The test expects the leading ^ to anchor at the start of a tag: "^三角" finds the part
        ' once deep search is on, while "^形" finds nothing, because no tag starts with 形.
        Assert.Equal(0, dgv.Rows.Count)
        ckbx.Checked = True
        Press(frm, "btnSearch")
        Assert.Equal(1, dgv.Rows.Count)
        Assert.Equal("三角.oasx", IO.Path.GetFileName(CStr(dgv(1, 0).Value)))
        frm.Controls.Find("txbTagWord", True)(0).Text = "^形"
        Press(frm, "btnSearch")
        Assert.Equal(0, dgv.Rows.Count)

        ' Deep search is still on from above.
        frm.Controls.Find("txbTagWord", True)(0).Text = "山"
        Press(frm, "btnSearch")
        dgv.CurrentCell = dgv(0, 0)
        Press(frm, "btnToClipboard")
        Assert.Equal({sExpected}, Shapes.Cast(Of PowerPoint.Shape).Select(AddressOf Box).ToArray())
    End Sub

    <Fact>
    Public Sub PaneAndSearchRefuseWhatTheyCannotDo()
        ' The single register click accounts for the first two expected messages, and the paste
        ' with an empty clipboard accounts for the third.
        Dim uc = OpenLibrary("btnAutoShape")
        ClickMenu(uc, "tsmiPasteFromClipboard")
        ClickMenu(uc, "tsmiFilePaste")
        DirectCast(Member(uc, "tsbtnSearchOasx"), ToolStripButton).PerformClick()
        Dim frm As Form = OpenForm("frmSearchOasX")
        ' The first search has the default folder but no tag word. The next one has a tag word but
        ' an empty folder.
        Press(frm, "btnSearch")
        frm.Controls.Find("txbFolderName", True)(0).Text = ""
        frm.Controls.Find("txbTagWord", True)(0).Text = "山"
        Press(frm, "btnSearch")

        Assert.Equal({"部品登録: 未認証のため登録できません。", "部品登録: 登録する図形を選択して下さい。",
                      "ファイル貼り付け: クリップボードにデータがありません。",
                      "oasx検索: 検索語を入力して下さい", "oasx検索: 検索フォルダを入力して下さい"},
                     m_host.Messages.ToArray())
        ' A refused registration leaves no file behind.
        Assert.Empty(IO.Directory.GetFiles(m_sFolder))
        ' A folder that does not exist ends the search with its error.
        frm.Controls.Find("txbFolderName", True)(0).Text = m_sFolder & "\無い"
        ' Only the prefix of this sixth message is checked, since its text comes from the failed
        ' folder access.
        Press(frm, "btnSearch")
        Assert.Equal(6, m_host.Messages.Count)
        Assert.StartsWith("oasx検索: ", m_host.Messages(5))
    End Sub

    <Fact>
    Public Sub ReadOnlyPaneKeepsRegistrationOff()
        Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 30, 40, 80, 60).Select()
        Dim uc = OpenLibrary("btnAutoShapeReadOnly")
        Dim cms As ContextMenuStrip = Member(uc, "cmsFolderOper")
        ' The menu is opened as a user would open it before the item is checked, and the selected
        ' rectangle rules out a missing selection as the reason it is disabled.
        cms.Show(uc, Point.Empty)
        Assert.False(DirectCast(Member(uc, "tsmiPasteFromClipboard2"), ToolStripItem).Enabled)
        cms.Close()
    End Sub

    <Fact>
    Public Sub FileCopyPastesIntoAnotherFolderAndAsksBeforeOverwriting()
        Dim sSub As String = m_sFolder & "\複写先"
        IO.Directory.CreateDirectory(sSub)
        Dim uc = RegisterTriangle("btnAutoShape")
        Dim dgv As DataGridView = Member(uc, "dgvImage")
        Dim tv As TreeView = Member(uc, "tvFolder")
        Dim nodeSrc As TreeNode = tv.SelectedNode
        dgv.CurrentCell = dgv(0, 0)
        ClickMenu(uc, "tsmiFileCopy")
        ' Copying and pasting into the source folder is refused with a message.
        ClickMenu(uc, "tsmiFilePaste")
        Assert.Contains("ファイル貼り付け: 同じフォルダにはコピーできません。", m_host.Messages)

        dgv.CurrentCell = dgv(0, 0)
        ClickMenu(uc, "tsmiFileCopy")
        ' 複写先 is the only subfolder, so it is the first child node.
        tv.SelectedNode = nodeSrc.Nodes(0)
        ClickMenu(uc, "tsmiFilePaste2")
        Assert.True(IO.File.Exists(sSub & "\三角.oasx"))
        ' The grid now lists the target folder, which holds only the copy.
        Assert.Equal(1, dgv.Rows.Count)

        tv.SelectedNode = nodeSrc
        dgv.CurrentCell = dgv(0, 0)
        ClickMenu(uc, "tsmiFileCut")
        tv.SelectedNode = nodeSrc.Nodes(0)
        ' Cutting onto an existing file of the same name opens the overwrite dialog. Cancel must
        ' leave both files in place, neither moved nor overwritten.
        ClickMenu(uc, "tsmiFilePaste2", "ATSPfrmFileOverlap", Sub(frm) Press(frm, "btnCancel"))
        Assert.True(IO.File.Exists(m_sFolder & "\三角.oasx"))
        Assert.True(IO.File.Exists(sSub & "\三角.oasx"))
    End Sub

    <Fact>
    Public Sub PropertiesThumbnailAndDeleteActOnTheCellsFile()
        Dim uc = RegisterTriangle("btnAutoShape")
        Dim dgv As DataGridView = Member(uc, "dgvImage")
        Dim sFile As String = m_sFolder & "\三角.oasx"
        dgv.CurrentCell = dgv(0, 0)
        ' Tag editing reopens the save dialog, with each tag followed by vbCrLf. Replacing the
        ' text leaves exactly one Tag element in the file.
        ClickMenu(uc, "tsmiTagEdit", "ATSPfrmSaveAsOasx",
                    Sub(frm)
                        Assert.Equal("山" & vbCrLf & "三角形" & vbCrLf, frm.Controls.Find("txbTags", True)(0).Text)
                        frm.Controls.Find("txbTags", True)(0).Text = "ピラミッド"
                        Press(frm, "btnOK")
                    End Sub)
        Assert.Equal({"ピラミッド"}, Xml.Linq.XDocument.Load(sFile).Descendants("Tag").Select(Function(x) x.Attribute("value").Value).ToArray())

        Using bmp As New Bitmap(7, 5)
            ' A 7x5 image with one lime pixel at (3,2) lets the test check both size and content
            ' after the round trip.
            bmp.SetPixel(3, 2, Color.Lime)
            bmp.Save(IO.Path.Combine(IO.Path.GetTempPath(), "PartsLibraryTests.png"), Imaging.ImageFormat.Png)
        End Using
        ' The picture is embedded, not linked, and copied to the clipboard, so the temp file can
        ' be deleted at once.
        Shapes.AddPicture(IO.Path.Combine(IO.Path.GetTempPath(), "PartsLibraryTests.png"), MsoTriState.msoFalse, MsoTriState.msoTrue, 0, 0).Copy()
        IO.File.Delete(IO.Path.Combine(IO.Path.GetTempPath(), "PartsLibraryTests.png"))
        ClickMenu(uc, "tsmiReplaceImage", "ATSPfrmReplaceImage",
                    Sub(frm)
                        Press(frm, "btnClipboard")
                        Press(frm, "btnOK")
                    End Sub)
        ' The AutoShape element's image attribute holds the picture as Base64.
        Dim sImage As String = Xml.Linq.XDocument.Load(sFile).Root.Element("AutoShape").Attribute("image").Value
        Using img As New Bitmap(New IO.MemoryStream(Convert.FromBase64String(sImage)))
            ' PNG is lossless, so the exact size and the lime pixel show the clipboard image was
            ' stored unchanged.
            Assert.Equal(New Size(7, 5), img.Size)
            Assert.Equal(Color.Lime.ToArgb(), img.GetPixel(3, 2).ToArgb())
        End Using

        dgv.CurrentCell = dgv(0, 0)
        ' Removing a part deletes its file and drops its row from the grid.
        ClickMenu(uc, "tsmiRemove")
        Assert.False(IO.File.Exists(sFile), String.Join(" / ", m_host.Messages))
        Assert.Equal(0, dgv.Rows.Count)
    End Sub

End Class
