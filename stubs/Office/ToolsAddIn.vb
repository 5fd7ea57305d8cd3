' Stand-in for Microsoft.Office.Tools (VSTO add-in base and custom task panes) and
' Microsoft.Office.Tools.PowerPoint.ApplicationFactory. Only the members the add-in uses, plus those
' marked "stand-in: for the host" with which the host example starts the add-in and shows its panes.
Imports System.Collections
Imports Microsoft.Office.Tools.Ribbon

Namespace Microsoft.Office.Tools

    ''' <summary>
    ''' A task pane the add-in shows beside the slide.
    ''' </summary>
    Public Class CustomTaskPane

        Private m_ucControl As UserControl
        Private m_sTitle As String
        Private m_bVisible As Boolean

        ''' <summary>
        ''' stand-in: for the host. Raised when Visible changes.
        ''' </summary>
        Public Event VisibleChanged As EventHandler

        Friend Sub New(ucControl As UserControl, sTitle As String)
            m_ucControl = ucControl
            m_sTitle = sTitle
        End Sub

        Public ReadOnly Property Control As UserControl
            Get
                Return m_ucControl
            End Get
        End Property

        Public ReadOnly Property Title As String
            Get
                Return m_sTitle
            End Get
        End Property

        Public Property Width As Integer = 200

        Public Property Visible As Boolean
            Get
                Return m_bVisible
            End Get
            Set(value As Boolean)
                If m_bVisible <> value Then
                    m_bVisible = value
                    RaiseEvent VisibleChanged(Me, EventArgs.Empty)
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' stand-in: for the host. Arguments of CustomTaskPaneCollection.PaneAdded.
    ''' </summary>
    Public Class CustomTaskPaneEventArgs
        Inherits EventArgs

        Private m_objPane As CustomTaskPane

        Public Sub New(objPane As CustomTaskPane)
            m_objPane = objPane
        End Sub

        Public ReadOnly Property Pane As CustomTaskPane
            Get
                Return m_objPane
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The add-in's task panes (0-based, like VSTO).
    ''' </summary>
    Public Class CustomTaskPaneCollection
        Implements IEnumerable(Of CustomTaskPane)

        Private m_lstPanes As New List(Of CustomTaskPane)

        ''' <summary>
        ''' stand-in: for the host. Raised after Add, before the add-in sets Width and Visible.
        ''' </summary>
        Public Event PaneAdded As EventHandler(Of CustomTaskPaneEventArgs)

        Public Function Add(ucControl As UserControl, sTitle As String) As CustomTaskPane
            Dim objPane As New CustomTaskPane(ucControl, sTitle)
            m_lstPanes.Add(objPane)
            RaiseEvent PaneAdded(Me, New CustomTaskPaneEventArgs(objPane))
            Return objPane
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstPanes.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(nIndex As Integer) As CustomTaskPane
            Get
                Return m_lstPanes(nIndex)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of CustomTaskPane) Implements IEnumerable(Of CustomTaskPane).GetEnumerator
            Return m_lstPanes.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstPanes.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Base of the add-in's ThisAddIn.
    ''' </summary>
    Public Class AddInBase

        Private m_objApplication As Microsoft.Office.Interop.PowerPoint.Application
        Private m_colTaskPanes As New CustomTaskPaneCollection
        Private m_aryRibbons As IRibbonExtension()

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Public Sub New()
        End Sub

        Public Property Application As Microsoft.Office.Interop.PowerPoint.Application
            Get
                Return m_objApplication
            End Get
            Set(value As Microsoft.Office.Interop.PowerPoint.Application)
                m_objApplication = value
            End Set
        End Property

        Public ReadOnly Property CustomTaskPanes As CustomTaskPaneCollection
            Get
                Return m_colTaskPanes
            End Get
        End Property

        ''' <summary>
        ''' The designer ribbons of the add-in (the generated ThisAddIn overrides it).
        ''' </summary>
        Protected Overridable Function CreateRibbonObjects() As IRibbonExtension()
            Return New IRibbonExtension() {}
        End Function

        ''' <summary>
        ''' stand-in: for the host. Hands the add-in its host application.
        ''' </summary>
        Public Overridable Sub Initialize(objApplication As Microsoft.Office.Interop.PowerPoint.Application)
            m_objApplication = objApplication
        End Sub

        ''' <summary>
        ''' stand-in: for the host.
        ''' </summary>
        Public Sub RaiseStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' stand-in: for the host.
        ''' </summary>
        Public Sub RaiseShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' stand-in: for the host. The add-in's ribbons, created on the first call.
        ''' </summary>
        Public Function GetRibbons() As IRibbonExtension()
            If m_aryRibbons Is Nothing Then
                m_aryRibbons = CreateRibbonObjects()
            End If
            Return m_aryRibbons
        End Function
    End Class

End Namespace

Namespace Microsoft.Office.Tools.PowerPoint

    ''' <summary>
    ''' Hands out the add-in's ribbon factory (Globals.Factory).
    ''' </summary>
    Public Class ApplicationFactory

        Private m_objRibbonFactory As New RibbonFactory

        Public Function GetRibbonFactory() As RibbonFactory
            Return m_objRibbonFactory
        End Function
    End Class

End Namespace
