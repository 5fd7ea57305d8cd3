' Stand-in for Microsoft.Office.Tools.Ribbon (VSTO designer ribbon, Microsoft.Office.Tools.Common.dll).
' Only the members the add-in's ribbon designer code and handlers use, plus a few marked
' "stand-in: for the host" that let the host example raise Load and Click and follow the controls.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Microsoft.Office.Tools.Ribbon

    ''' <summary>
    ''' Marks a ribbon object the add-in hands to the host.
    ''' </summary>
    Public Interface IRibbonExtension
    End Interface

    Public Delegate Sub RibbonControlEventHandler(sender As Object, e As RibbonControlEventArgs)
    Public Delegate Sub RibbonUIEventHandler(sender As Object, e As RibbonUIEventArgs)

    ''' <summary>
    ''' Arguments of a control's Click.
    ''' </summary>
    Public Class RibbonControlEventArgs
        Inherits EventArgs

        Private m_ctlControl As RibbonControl

        Public Sub New(ctlControl As RibbonControl)
            m_ctlControl = ctlControl
        End Sub

        Public ReadOnly Property Control As RibbonControl
            Get
                Return m_ctlControl
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments of the ribbon's Load.
    ''' </summary>
    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    Public Enum RibbonControlIdType
        Custom = 0
        Mso = 1
    End Enum

    ''' <summary>
    ''' Id of a tab: custom or one of Office's own (Mso).
    ''' </summary>
    Public Class RibbonControlId
        Public Property ControlIdType As RibbonControlIdType = RibbonControlIdType.Custom
    End Class

    ''' <summary>
    ''' A child list that sets Parent of what is added.
    ''' </summary>
    Public Class RibbonComponentCollection(Of T As RibbonComponent)
        Inherits Collection(Of T)

        Private m_objOwner As RibbonComponent

        Friend Sub New(objOwner As RibbonComponent)
            m_objOwner = objOwner
        End Sub

        Protected Overrides Sub InsertItem(nIndex As Integer, item As T)
            item.m_objParent = m_objOwner
            MyBase.InsertItem(nIndex, item)
        End Sub
    End Class

    ''' <summary>
    ''' Base of every ribbon element (tab, group, control).
    ''' </summary>
    Public MustInherit Class RibbonComponent

        Friend m_objParent As RibbonComponent
        Private m_sLabel As String = ""
        Private m_bVisible As Boolean = True
        Private m_bEnabled As Boolean = True

        ''' <summary>
        ''' stand-in: for the host. Raised when Label, Visible, Enabled or Image change.
        ''' </summary>
        Public Event PropertyChanged As EventHandler

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Id As String = ""

        Public ReadOnly Property Parent As RibbonComponent
            Get
                Return m_objParent
            End Get
        End Property

        Public Property Label As String
            Get
                Return m_sLabel
            End Get
            Set(value As String)
                m_sLabel = value
                OnPropertyChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_bVisible
            End Get
            Set(value As Boolean)
                m_bVisible = value
                OnPropertyChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return m_bEnabled
            End Get
            Set(value As Boolean)
                m_bEnabled = value
                OnPropertyChanged()
            End Set
        End Property

        Protected Sub OnPropertyChanged()
            RaiseEvent PropertyChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(bPerformLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    ''' <summary>
    ''' Base of the controls placed in groups, boxes and menus.
    ''' </summary>
    Public MustInherit Class RibbonControl
        Inherits RibbonComponent
    End Class

    Public Class RibbonTab
        Inherits RibbonComponent

        Private m_lstGroups As RibbonComponentCollection(Of RibbonGroup)

        Public Sub New()
            m_lstGroups = New RibbonComponentCollection(Of RibbonGroup)(Me)
        End Sub

        Public ReadOnly Property ControlId As New RibbonControlId

        Public ReadOnly Property Groups As RibbonComponentCollection(Of RibbonGroup)
            Get
                Return m_lstGroups
            End Get
        End Property
    End Class

    Public Class RibbonGroup
        Inherits RibbonComponent

        Private m_lstItems As RibbonComponentCollection(Of RibbonControl)

        Public Sub New()
            m_lstItems = New RibbonComponentCollection(Of RibbonControl)(Me)
        End Sub

        Public ReadOnly Property Items As RibbonComponentCollection(Of RibbonControl)
            Get
                Return m_lstItems
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A row or column of controls inside a group.
    ''' </summary>
    Public Class RibbonBox
        Inherits RibbonControl

        Private m_lstItems As RibbonComponentCollection(Of RibbonControl)

        Public Sub New()
            m_lstItems = New RibbonComponentCollection(Of RibbonControl)(Me)
        End Sub

        Public ReadOnly Property Items As RibbonComponentCollection(Of RibbonControl)
            Get
                Return m_lstItems
            End Get
        End Property
    End Class

    Public Class RibbonLabel
        Inherits RibbonControl
    End Class

    Public Class RibbonSeparator
        Inherits RibbonControl
    End Class

    ''' <summary>
    ''' What buttons and menus share: image, tips, size.
    ''' </summary>
    Public MustInherit Class RibbonImageControl
        Inherits RibbonControl

        Private m_imgImage As System.Drawing.Image

        Public Property Image As System.Drawing.Image
            Get
                Return m_imgImage
            End Get
            Set(value As System.Drawing.Image)
                m_imgImage = value
                OnPropertyChanged()
            End Set
        End Property

        Public Property ShowImage As Boolean
        Public Property ShowLabel As Boolean = True
        Public Property ScreenTip As String = ""
        Public Property SuperTip As String = ""
        Public Property ControlSize As Microsoft.Office.Core.RibbonControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeRegular
    End Class

    Public Class RibbonButton
        Inherits RibbonImageControl

        Public Event Click As RibbonControlEventHandler

        ''' <summary>
        ''' stand-in: for the host. Raises Click as the host does when the button is pressed.
        ''' </summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    ''' <summary>
    ''' A drop-down list of buttons.
    ''' </summary>
    Public Class RibbonMenu
        Inherits RibbonImageControl

        Private m_lstItems As RibbonComponentCollection(Of RibbonControl)

        Public Sub New()
            m_lstItems = New RibbonComponentCollection(Of RibbonControl)(Me)
        End Sub

        Public ReadOnly Property Items As RibbonComponentCollection(Of RibbonControl)
            Get
                Return m_lstItems
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Creates the ribbon elements. One factory per add-in; it also remembers the ribbons built on it.
    ''' </summary>
    Public Class RibbonFactory

        Friend m_lstRibbons As New List(Of RibbonBase)

        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function

        Public Function CreateRibbonMenu() As RibbonMenu
            Return New RibbonMenu()
        End Function

        Public Function CreateRibbonBox() As RibbonBox
            Return New RibbonBox()
        End Function

        Public Function CreateRibbonLabel() As RibbonLabel
            Return New RibbonLabel()
        End Function

        Public Function CreateRibbonSeparator() As RibbonSeparator
            Return New RibbonSeparator()
        End Function
    End Class

    ''' <summary>
    ''' Base of a designer ribbon.
    ''' </summary>
    Public Class RibbonBase
        Inherits Component
        Implements IRibbonExtension

        Private m_objFactory As RibbonFactory
        Private m_lstTabs As New List(Of RibbonTab)

        Public Event Load As RibbonUIEventHandler

        Protected Sub New(objFactory As RibbonFactory)
            m_objFactory = objFactory
            m_objFactory.m_lstRibbons.Add(Me)
        End Sub

        Public ReadOnly Property Factory As RibbonFactory
            Get
                Return m_objFactory
            End Get
        End Property

        Public ReadOnly Property Tabs As List(Of RibbonTab)
            Get
                Return m_lstTabs
            End Get
        End Property

        Public Property Context As Object
        Public Property Name As String = ""
        Public Property RibbonType As String = ""

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(bPerformLayout As Boolean)
        End Sub

        ''' <summary>
        ''' stand-in: for the host. Raises Load as the host does once the ribbon is shown.
        ''' </summary>
        Public Sub RaiseLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs())
        End Sub
    End Class

    ''' <summary>
    ''' Base of the add-in's ThisRibbonCollection (Globals.Ribbons).
    ''' </summary>
    Public Class RibbonCollectionBase

        Private m_objFactory As RibbonFactory

        Protected Sub New(objFactory As RibbonFactory)
            m_objFactory = objFactory
        End Sub

        ''' <summary>
        ''' The ribbon of type T built on the same factory, or Nothing before the host has created the ribbons.
        ''' </summary>
        Protected Function GetRibbon(Of T As RibbonBase)() As T
            For Each objRibbon As RibbonBase In m_objFactory.m_lstRibbons
                If TypeOf objRibbon Is T Then
                    Return DirectCast(objRibbon, T)
                End If
            Next
            Return Nothing
        End Function
    End Class

End Namespace
