Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

' Windows Forms and the clipboard belong to one thread: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the add-in in the stand-in host the way PowerPointHost does, and answers the message
''' boxes the add-in shows, keeping their texts.
''' </summary>
Public Class AddinHost

    Public ReadOnly Property App As New PowerPoint.Application()
    Public ReadOnly Property AddIn As New PowerPointAddinRenroRen.ThisAddIn()
    Public ReadOnly Property Ribbon As RibbonBase
    Public ReadOnly Property Messages As New List(Of String)

    Private WithEvents m_tmrDialogs As New Timer With {.Interval = 50}
    ' Only the newest host answers message boxes; the timers of earlier tests' hosts stop.
    Friend Shared s_hostActive As AddinHost

    Public Sub New()
        App.Presentations.Add().Slides.Add(1, PowerPoint.PpSlideLayout.ppLayoutBlank)
        AddIn.Initialize(App)
        AddIn.RaiseStartup()
        Ribbon = DirectCast(AddIn.GetRibbons()(0), RibbonBase)
        Ribbon.RaiseLoad()
        s_hostActive = Me
        m_tmrDialogs.Start()
    End Sub

    ''' <summary>The ribbon component with this Name, searched through tabs, groups, boxes and menus.</summary>
    Public Function Find(sName As String) As RibbonComponent
        Dim lst As New List(Of RibbonComponent)
        For Each tab As RibbonTab In Ribbon.Tabs
            lst.Add(tab)
        Next
        Dim i As Integer = 0
        Do While i < lst.Count
            Dim c As Object = lst(i)
            If c.Name = sName Then Return c
            If TypeOf c Is RibbonTab Then lst.AddRange(DirectCast(c, RibbonTab).Groups)
            If TypeOf c Is RibbonGroup Then lst.AddRange(DirectCast(c, RibbonGroup).Items)
            If TypeOf c Is RibbonBox Then lst.AddRange(DirectCast(c, RibbonBox).Items)
            If TypeOf c Is RibbonMenu Then lst.AddRange(DirectCast(c, RibbonMenu).Items)
            i += 1
        Loop
        Return Nothing
    End Function

    ''' <summary>Asserts the ribbon shows only the free group and the activation group, as before activation.</summary>
    Public Sub AssertDeactivated()
        Assert.True(Find("grpShape").Visible)
        Assert.True(Find("grpActivation").Visible)
        For Each sName As String In {"grpLayout", "grpConstruction", "grpStandard", "TabImage"}
            Assert.False(Find(sName).Visible, sName)
        Next
    End Sub

    ''' <summary>Raises the button's Click as a ribbon click does.</summary>
    Public Sub Click(sName As String)
        DirectCast(Find(sName), RibbonButton).PerformClick()
    End Sub

    ''' <summary>Raises the button's Click, hands the dialog of that type to check once it shows, then closes it.</summary>
    Public Sub ClickAndCheckForm(sButton As String, sForm As String, check As Action(Of Form))
        Dim bSeen As Boolean = False
        Dim exCheck As Exception = Nothing
        Dim tmr As Timer = WhenShown(sForm, Sub(frm)
                                                bSeen = True
                                                Try
                                                    check(frm)
                                                Catch ex As Exception
                                                    exCheck = ex
                                                End Try
                                            End Sub)
        Click(sButton)
        tmr.Stop()
        If exCheck IsNot Nothing Then Throw New Exception("check of " & sForm & " failed", exCheck)
        Assert.True(bSeen, sForm & " did not open; messages: " & String.Join(" / ", Messages))
    End Sub

    ''' <summary>Once a dialog of that type shows (also one opened from inside another), hands it to act, then closes it if still open.</summary>
    Public Shared Function WhenShown(sForm As String, act As Action(Of Form)) As Timer
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If frm.GetType().Name = sForm AndAlso frm.Visible Then
                                         tmr.Stop()
                                         Try
                                             act(frm)
                                         Finally
                                             If frm.Visible Then frm.Close()
                                         End Try
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>Answers an open message box (Mono's MessageBoxForm) and keeps its text.</summary>
    Private Sub m_tmrDialogs_Tick(sender As Object, e As EventArgs) Handles m_tmrDialogs.Tick
        If s_hostActive IsNot Me Then m_tmrDialogs.Stop() : Return
        For Each frm As Form In Application.OpenForms
            If frm.GetType().Name = "MessageBoxForm" Then
                Dim fld = frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(frm.Text & ": " & CStr(fld.GetValue(frm)))
                ' Freed from its owner dialog here: Mono's finalizer would otherwise lay out the disposed dialog.
                frm.Owner = Nothing
                frm.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Holds Shift and/or Ctrl down for Control.ModifierKeys (Mono keeps them in its X11 keyboard state); Keys.None lets go.</summary>
    Public Shared Sub HoldKeys(nKeys As Keys)
        Const FLAGS As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim kb As Object = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", FLAGS).GetValue(Nothing)
        Dim ary As Byte() = kb.GetType().GetField("key_state_table", FLAGS).GetValue(kb)
        ary(Keys.ShiftKey) = If((nKeys And Keys.Shift) = Keys.Shift, &H80, 0)
        ary(Keys.ControlKey) = If((nKeys And Keys.Control) = Keys.Control, &H80, 0)
    End Sub

End Class

''' <summary>
''' Task panes driven as a user does, on the newest AddinHost.
''' </summary>
Public Module PaneDriver

    ''' <summary>Raises the ribbon button's Click and shows the pane it adds in a form, as the host docks it.</summary>
    Public Function OpenPane(sButton As String) As UserControl
        Dim host As AddinHost = AddinHost.s_hostActive
        host.Click(sButton)
        Dim uc As UserControl = host.AddIn.CustomTaskPanes(host.AddIn.CustomTaskPanes.Count - 1).Control
        Dim frm As New Form()
        frm.Controls.Add(uc)
        frm.Show()
        Return uc
    End Function

    ''' <summary>Presses a button or clickable picture of a pane or dialog.</summary>
    Public Sub Press(uc As Control, sName As String)
        Dim ctl As Control = uc.Controls.Find(sName, True)(0)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Sets a field of the pane (Value, Checked, Text or SelectedIndex by the control's kind).</summary>
    Public Sub SetField(uc As Control, sName As String, oValue As Object)
        Dim ctl As Control = uc.Controls.Find(sName, True)(0)
        Select Case True
            Case TypeOf ctl Is NumericUpDown : DirectCast(ctl, NumericUpDown).Value = oValue
            Case TypeOf ctl Is RadioButton : DirectCast(ctl, RadioButton).Checked = oValue
            Case TypeOf ctl Is CheckBox : DirectCast(ctl, CheckBox).Checked = oValue
            Case TypeOf ctl Is ComboBox : DirectCast(ctl, ComboBox).SelectedIndex = oValue
            Case Else : ctl.Text = oValue
        End Select
    End Sub

End Module
