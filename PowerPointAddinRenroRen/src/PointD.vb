' Holds a two-dimensional point whose X and Y are Decimal values, so coordinates keep exact
' base-10 digits instead of binary floating-point rounding. The parameterless constructor places
' the point at (0, 0).
Option Strict On
Option Explicit On

Public Class PointD
    Private m_nX As Decimal
    Private m_nY As Decimal

    Sub New()
        m_nX = 0
        m_nY = 0
    End Sub

    Sub New(ByVal X As Decimal, ByVal Y As Decimal)
        m_nX = X
        m_nY = Y
    End Sub

    Public Property X() As Decimal
        Get
            Return m_nX
        End Get
        Set(ByVal value As Decimal)
            m_nX = value
        End Set
    End Property

    Public Property Y() As Decimal
        Get
            Return m_nY
        End Get
        Set(ByVal value As Decimal)
            m_nY = value
        End Set
    End Property
End Class
