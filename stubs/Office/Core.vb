' Stand-in for the Microsoft.Office.Core part of office.dll (Office shared object model) that the add-in calls:
' the Mso* enumerations (real Office numeric values), CommandBars.ExecuteMso and the TextFrame2 text-outline chain.
' Plain classes, no COM; see Microsoft.Office.Interop.PowerPoint in PowerPoint.vb for the host state behind them.

Namespace Microsoft.Office.Core

#Region "Enumerations"
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
        msoCTrue = 1
        msoTriStateMixed = -2
        msoTriStateToggle = -3
    End Enum

    ''' <summary>
    ''' Only some of Office's autoshape types are listed here, with Office's numeric values, unlike
    ''' the real enumeration, which has many more members.
    ''' </summary>
    Public Enum MsoAutoShapeType
        msoShapeMixed = -2
        msoShapeRectangle = 1
        msoShapeParallelogram = 2
        msoShapeTrapezoid = 3
        msoShapeDiamond = 4
        msoShapeRoundedRectangle = 5
        msoShapeOctagon = 6
        msoShapeIsoscelesTriangle = 7
        msoShapeRightTriangle = 8
        msoShapeOval = 9
        msoShapeHexagon = 10
        msoShapeArc = 25
        msoShapeNotPrimitive = 138
    End Enum

    Public Enum MsoShapeType
        msoShapeTypeMixed = -2
        msoAutoShape = 1
        msoCallout = 2
        msoChart = 3
        msoComment = 4
        msoFreeform = 5
        msoGroup = 6
        msoEmbeddedOLEObject = 7
        msoFormControl = 8
        msoLine = 9
        msoLinkedOLEObject = 10
        msoLinkedPicture = 11
        msoOLEControlObject = 12
        msoPicture = 13
        msoPlaceholder = 14
        msoTextEffect = 15
        msoMedia = 16
        msoTextBox = 17
    End Enum

    Public Enum MsoZOrderCmd
        msoBringToFront = 0
        msoSendToBack = 1
        msoBringForward = 2
        msoSendBackward = 3
        msoBringInFrontOfText = 4
        msoSendBehindText = 5
    End Enum

    Public Enum MsoFlipCmd
        msoFlipHorizontal = 0
        msoFlipVertical = 1
    End Enum

    Public Enum MsoArrowheadStyle
        msoArrowheadStyleMixed = -2
        msoArrowheadNone = 1
        msoArrowheadTriangle = 2
        msoArrowheadOpen = 3
        msoArrowheadStealth = 4
        msoArrowheadDiamond = 5
        msoArrowheadOval = 6
    End Enum

    Public Enum MsoEditingType
        msoEditingAuto = 0
        msoEditingCorner = 1
        msoEditingSmooth = 2
        msoEditingSymmetric = 3
    End Enum

    Public Enum MsoSegmentType
        msoSegmentLine = 0
        msoSegmentCurve = 1
    End Enum

    Public Enum MsoMergeCmd
        msoMergeUnion = 1
        msoMergeCombine = 2
        msoMergeIntersect = 3
        msoMergeSubtract = 4
        msoMergeFragment = 5
    End Enum

    Public Enum MsoAlignCmd
        msoAlignLefts = 0
        msoAlignCenters = 1
        msoAlignRights = 2
        msoAlignTops = 3
        msoAlignMiddles = 4
        msoAlignBottoms = 5
    End Enum

    Public Enum MsoTextOrientation
        msoTextOrientationMixed = -2
        msoTextOrientationHorizontal = 1
        msoTextOrientationUpward = 2
        msoTextOrientationDownward = 3
        msoTextOrientationVerticalFarEast = 4
        msoTextOrientationVertical = 5
        msoTextOrientationHorizontalRotatedFarEast = 6
    End Enum

    Public Enum MsoOrientation
        msoOrientationMixed = -2
        msoOrientationHorizontal = 1
        msoOrientationVertical = 2
    End Enum

    Public Enum MsoLineStyle
        msoLineStyleMixed = -2
        msoLineSingle = 1
        msoLineThinThin = 2
        msoLineThinThick = 3
        msoLineThickThin = 4
        msoLineThickBetweenThin = 5
    End Enum

    Public Enum MsoLineDashStyle
        msoLineDashStyleMixed = -2
        msoLineSolid = 1
        msoLineSquareDot = 2
        msoLineRoundDot = 3
        msoLineDash = 4
        msoLineDashDot = 5
        msoLineDashDotDot = 6
        msoLineLongDash = 7
        msoLineLongDashDot = 8
    End Enum

    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum
#End Region

    ''' <summary>
    ''' Ribbon command bars; only ExecuteMso for the five merge commands is offered.
    ''' </summary>
    Public Class CommandBars
        Private m_app As Microsoft.Office.Interop.PowerPoint.Application

        Friend Sub New(ByVal app As Microsoft.Office.Interop.PowerPoint.Application)
            m_app = app
        End Sub

        ''' <summary>
        ''' Runs a ribbon command on the active window's selection. Throws when the command is unknown or disabled.
        ''' </summary>
        Public Sub ExecuteMso(ByVal idMso As String)
            Dim nCmd As MsoMergeCmd
            ' Unlike Office, whose ExecuteMso runs any built-in control id, this stub knows only
            ' the five shape-merge ids. It maps each one to a MsoMergeCmd and calls MergeShapes on
            ' the active window's selection, and any other id throws ArgumentException.
            Select Case idMso
                Case "ShapesUnion" : nCmd = MsoMergeCmd.msoMergeUnion
                Case "ShapesCombine" : nCmd = MsoMergeCmd.msoMergeCombine
                Case "ShapesFragment" : nCmd = MsoMergeCmd.msoMergeFragment
                Case "ShapesIntersect" : nCmd = MsoMergeCmd.msoMergeIntersect
                Case "ShapesSubtract" : nCmd = MsoMergeCmd.msoMergeSubtract
                Case Else
                    Throw New ArgumentException("Unknown control id: " & idMso)
            End Select
            m_app.ActiveWindow.Selection.ShapeRange.MergeShapes(nCmd)
        End Sub
    End Class

#Region "TextFrame2 chain"
    ''' <summary>Office colour; RGB packs R + G*256 + B*65536.</summary>
    Public Class ColorFormat
        Public Property RGB As Integer
    End Class

    ''' <summary>Text outline (TextRange2.Font.Line).</summary>
    Public Class LineFormat
        Private m_fWeight As Single = 0.75F
        Public Property Visible As MsoTriState = MsoTriState.msoFalse
        ''' <summary>Setting a weight shows the outline.</summary>
        Public Property Weight As Single
            Get
                Return m_fWeight
            End Get
            Set(value As Single)
                m_fWeight = value
                Visible = MsoTriState.msoTrue
            End Set
        End Property
        Public ReadOnly Property ForeColor As New ColorFormat
    End Class

    Public Class Font2
        Public ReadOnly Property Line As New LineFormat
    End Class

    Public Class TextRange2
        Public ReadOnly Property Font As New Font2
    End Class

    Public Class TextFrame2
        Public ReadOnly Property TextRange As New TextRange2
    End Class
#End Region

End Namespace
