' Supplies the string identifiers for five shape-merge operations as shared read-only properties.
' Each getter returns a fixed literal, so callers can refer to an operation by property name
' instead of repeating the text.
Option Strict On
Option Explicit On

Public Class MergeShapesType
    Public Shared ReadOnly Property Union() As String
        Get
            Return "ShapesUnion"
        End Get
    End Property

    Public Shared ReadOnly Property Combine() As String
        Get
            Return "ShapesCombine"
        End Get
    End Property

    Public Shared ReadOnly Property Fragment() As String
        Get
            Return "ShapesFragment"
        End Get
    End Property

    Public Shared ReadOnly Property Intersect() As String
        Get
            Return "ShapesIntersect"
        End Get
    End Property

    Public Shared ReadOnly Property Subtract() As String
        Get
            Return "ShapesSubtract"
        End Get
    End Property

End Class
