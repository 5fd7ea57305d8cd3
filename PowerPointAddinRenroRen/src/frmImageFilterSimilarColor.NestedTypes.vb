' Nested data holders and enumerations that the form's other code uses to carry settings, layers
' and intermediate results. A profile is built once, either from explicit values or from an XML
' element's attributes, and is read-only afterwards. A layer pairs a bitmap with a color list and
' a matching list of enable flags, and starts as the Basic kind of the layer enum. The parameter
' bundle starts with its bitmap slot empty, so that slot is filled only after construction. The
' enums take implicit sequential values, so their member order fixes their numbers.
Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    Private Class cCbxItemProfile

        ''' <summary>
        ''' All fields are written only by the constructors; the getters below expose them
        ''' unchanged.
        ''' </summary>
        Private m_sName As String                       'プロファイル名
        Private m_nPen As Integer                       '補色太さ
        Private m_nPenSize As Integer                   '補色太さ量
        Private m_bPenColorSame As Boolean              '補色元の色と同じかどうか 
        Private m_nColorNumber As Integer               '主要色数 
        Private m_nGray As Integer                      '背景色の色数 
        ''' <summary>
        ''' Despite the n prefix, this is a Double, read with CDbl in the XML constructor.
        ''' </summary>
        Private m_nThinning As Double                   '間引き量 
        '================================================================================
        ' 名称  : プロパティ（Get）
        ' 返り値: プロパティの値
        '================================================================================
        Public ReadOnly Property sName As String
            Get
                Return m_sName
            End Get
        End Property
        Public ReadOnly Property nPen As Integer
            Get
                Return m_nPen
            End Get
        End Property
        Public ReadOnly Property nPenSize As Integer
            Get
                Return m_nPenSize
            End Get
        End Property
        Public ReadOnly Property bPenColorSame As Boolean
            Get
                Return m_bPenColorSame
            End Get
        End Property
        ''' <summary>
        ''' The setter discards the assigned value, so nColorNumber always returns what the
        ''' constructor stored.
        ''' </summary>
        Public Property nColorNumber As Integer
            Get
                Return m_nColorNumber
            End Get
            Set(value As Integer)
                'ここにくることはない
            End Set
        End Property
        Public ReadOnly Property nGray As Integer
            Get
                Return m_nGray
            End Get
        End Property
        Public ReadOnly Property nThinning As Double
            Get
                Return m_nThinning
            End Get
        End Property
        '================================================================================
        ' 名称  : コンストラクタ
        '================================================================================
        Public Sub New(ByVal sName As String, ByVal nPen As Integer, ByVal nPenSize As Integer, ByVal bPenColorSame As Boolean, ByVal nColorNumber As Integer _
                       , ByVal nGray As Integer, ByVal nThinning As Double)

            m_sName = sName
            m_nPen = nPen
            m_nPenSize = nPenSize
            m_bPenColorSame = bPenColorSame
            m_nColorNumber = nColorNumber
            m_nGray = nGray
            m_nThinning = nThinning

        End Sub
        '================================================================================
        ' 名称  : コンストラクタ
        '================================================================================
        Public Sub New(ByVal xmlElm As Xml.XmlElement)

            m_sName = xmlElm.GetAttribute("name")
            ' CInt throws InvalidCastException when the attribute text is not numeric, so a
            ' malformed profile element fails here rather than loading partially.
            m_nPen = CInt(xmlElm.GetAttribute("pen"))
            m_nPenSize = CInt(xmlElm.GetAttribute("penSize"))
            ' The comparison is exact and case-sensitive: "True" gives True, and any other text,
            ' such as "true" or "1", gives False. IIf returns Object, so CBool converts it back to
            ' Boolean.
            m_bPenColorSame = CBool(IIf(xmlElm.GetAttribute("penColorSame").ToString = "True", True, False))
            m_nColorNumber = CInt(xmlElm.GetAttribute("colorNumber"))
            m_nGray = CInt(xmlElm.GetAttribute("gray"))
            ' CDbl parses using the current culture, so a value such as "0.5" depends on that
            ' culture's decimal separator.
            m_nThinning = CDbl(xmlElm.GetAttribute("thinning"))

        End Sub

    End Class
    ''' <summary>
    ''' Holds one layer: the bitmap, its colors, one enable flag per color and the layer kind.
    ''' </summary>
    Private Class cLayer
        ''' <summary>
        ''' The constructor and setter store the caller's Bitmap reference directly, so disposing it
        ''' elsewhere affects this layer too.
        ''' </summary>
        Private m_bmp As Bitmap
        Private m_lstColors As List(Of Color)
        ''' <summary>
        ''' Index i here is meant to pair with index i of m_lstColors; only the constructor sets the
        ''' two up at the same length.
        ''' </summary>
        Private m_lstEnable As List(Of Boolean)
        ''' <summary>
        ''' Holds LayerKind values as plain integers; the Kind property accepts any Integer.
        ''' </summary>
        Private m_nKind As Integer
        '================================================================================
        ' 名称  : プロパティ（Get/Set）
        ' 返り値: プロパティの値
        '================================================================================
        Public Property bmp As Bitmap
            Get
                Return m_bmp
            End Get
            Set(value As Bitmap)
                m_bmp = value
            End Set
        End Property
        ''' <summary>
        ''' Assigning a new color list does not resize lstEnable, so after this setter the two lists
        ''' can differ in length unless the caller also replaces lstEnable.
        ''' </summary>
        Public Property lstColors As List(Of Color)
            Get
                Return m_lstColors
            End Get
            Set(value As List(Of Color))
                m_lstColors = value
            End Set
        End Property
        Public Property lstEnable As List(Of Boolean)
            Get
                Return m_lstEnable
            End Get
            Set(value As List(Of Boolean))
                m_lstEnable = value
            End Set
        End Property
        Public Property Kind As Integer
            Get
                Return m_nKind
            End Get
            Set(value As Integer)
                m_nKind = value
            End Set
        End Property
        '================================================================================
        ' 名称  : コンストラクタ
        '================================================================================
        Public Sub New(ByVal bmp As Bitmap, ByVal lstColors As List(Of Color))
            m_bmp = bmp
            m_lstColors = lstColors
            m_lstEnable = New List(Of Boolean)()
            ' Adds one True per color, so every color starts enabled; for three colors lstEnable
            ' becomes True, True, True, and for an empty list it stays empty.
            For i As Integer = 0 To m_lstColors.Count - 1
                m_lstEnable.Add(True)
            Next
            ' Every new layer starts as Basic (0); callers change Kind afterwards for other layer
            ' types.
            m_nKind = LayerKind.Basic
        End Sub

    End Class
    ''' <summary>
    ''' 色種類数からできた順にソートする為のクラス（一応必要）
    ''' </summary>
    Private Class cColorSortUnit
        Private m_nOrder As Integer         '出来た順
        Private m_nValue As Integer         '色種類数
        Public Property Order As Integer
            Get
                Return m_nOrder
            End Get
            Set(value As Integer)
                m_nOrder = value
            End Set
        End Property
        Public Property Value As Integer
            Get
                Return m_nValue
            End Get
            Set(value As Integer)
                m_nValue = value
            End Set
        End Property
        ''' <summary>
        ''' Leaves Order and Value at 0; callers set both through the properties.
        ''' </summary>
        Public Sub New()

        End Sub

    End Class
    '================================================================================
    ' クラス : バックグラウンドワーカー関連
    '================================================================================
    Private Class cBgwkParam
        ''' <summary>
        ''' Stored by reference, so later changes to the caller's list are visible through lstCl.
        ''' </summary>
        Private m_lstCl As List(Of Color)       '使用する操作中の総合色
        Private m_nPen As Integer               'ペンの太さ（1～5)
        Private m_nPenSize As Integer               'ペンの太さ
        Private m_bSingleLayer As Boolean       'シングル埋めかどうか 
        Private m_bUpdateLayer As Boolean       'レイヤーの描画を行うかどうか（描画は結構重い）
        Private m_bmp As Bitmap                 'ペン色で描画したビットマップ
        '================================================================================
        ' 名称  : プロパティ(Get/Set)
        ' 返り値: プロパティの値
        '================================================================================
        Public Property lstCl As List(Of Color)
            Get
                Return m_lstCl
            End Get
            Set(value As List(Of Color))
                m_lstCl = value
            End Set
        End Property
        Public Property nPen As Integer
            Get
                Return m_nPen
            End Get
            Set(value As Integer)
                m_nPen = value
            End Set
        End Property
        Public Property nPenSize As Integer
            Get
                Return m_nPenSize
            End Get
            Set(value As Integer)
                m_nPenSize = value
            End Set
        End Property
        Public Property bSingleLayer As Boolean
            Get
                Return m_bSingleLayer
            End Get
            Set(value As Boolean)
                m_bSingleLayer = value
            End Set
        End Property
        Public Property bmp As Bitmap
            Get
                Return m_bmp
            End Get
            Set(value As Bitmap)
                m_bmp = value
            End Set
        End Property
        Public Property bUpdateLayer As Boolean
            Get
                Return m_bUpdateLayer
            End Get
            Set(value As Boolean)
                m_bUpdateLayer = value
            End Set
        End Property
        '================================================================================
        ' 名称  : コンストラクタ
        '================================================================================
        Public Sub New(ByVal lstCl As List(Of Color), ByVal nPen As Integer, ByVal nPenSize As Integer, ByVal bSingleLayer As Boolean, ByVal bUpdateLayer As Boolean)
            m_lstCl = lstCl
            m_nPen = nPen
            m_nPenSize = nPenSize
            m_bSingleLayer = bSingleLayer
            m_bUpdateLayer = bUpdateLayer
            ' Always starts empty; code that uses this bundle must assign bmp before reading it.
            m_bmp = Nothing
        End Sub

    End Class
    '================================================================================
    ' 名称  : cCartoon
    ' 機能  : カートゥーン用のクラス
    '================================================================================
    Private Class cCartoon
        ''' <summary>
        ''' Set only by the constructor and exposed read-only, so it stays fixed for the object's
        ''' lifetime.
        ''' </summary>
        Private m_clGray As Color
        Private m_clColor As Color
        Private m_lstColor As List(Of Color)
        Private m_lstCount As List(Of Integer)
        '================================================================================
        ' 名称  : プロパティ(Get)
        ' 返り値: プロパティの値
        '================================================================================
        Public ReadOnly Property clGray As Color
            Get
                Return m_clGray
            End Get
        End Property
        Public Property clColor As Color
            Get
                Return m_clColor
            End Get
            Set(value As Color)
                m_clColor = value
            End Set
        End Property
        ''' <summary>
        ''' The property is read-only, but it returns the same list instance, so callers can still
        ''' add items to or remove items from it.
        ''' </summary>
        Public ReadOnly Property lstColor As List(Of Color)
            Get
                Return m_lstColor
            End Get
        End Property
        Public ReadOnly Property lstCount As List(Of Integer)
            Get
                Return m_lstCount
            End Get
        End Property
        '================================================================================
        ' 名称  : コンストラクタ
        '================================================================================
        Public Sub New(ByVal _clGray As Color)
            m_clGray = _clGray
            m_lstColor = New List(Of Color)()
            m_lstCount = New List(Of Integer)()
        End Sub

    End Class
    '================================================================================
    ' enum  : レイヤー種別
    '================================================================================
    Private Enum LayerKind

        ''' <summary>
        ''' Members after Basic count up by one: Band is 1, Emboss 2, ColoringBook 3 and Sketch 4.
        ''' Inserting a member shifts the numbers of the members that follow it.
        ''' </summary>
        Basic = 0           '基本レイヤー
        Band                'バンドレイヤー 
        Emboss              '埋め込みレイヤー 
        ColoringBook        '塗り絵レイヤー
        Sketch               'スケッチレイヤー

    End Enum
    '================================================================================
    ' enum  : スケッチ種別
    '================================================================================
    Private Enum SketchKind
        ''' <summary>
        ''' No explicit values are given, so numbering starts at 0 here and rises by one per member.
        ''' There are 26 members, so ColoringBook, the last, is 25. Reordering or inserting members
        ''' changes these numbers.
        ''' </summary>
        MangaFine                   '細線  
        MangaNormal                 '中線 
        MangaRough                  '太線 
        MangaVeryRough              '極太線
        GekigaFine                  '細線 
        GekigaNormal                '中線 
        GekigaRough                 '太線 
        GekigaVeryRough             '極太線 
        SketchFine                  '細線 
        SketchNormal                '中線 
        SketchRough                 '太線 
        SketchVeryRough             '極太線 
        SketchBasic                 '基本 
        PortraitFine                '細線 
        PortraitNormal              '中線 
        PortraitRough               '太線 
        PortraitVeryRough           '極太線 
        PortraitDarkFine            '細線 
        PortraitDarkNormal          '中線 
        PortraitDarkRough           '太線 
        PortraitDarkVeryRough       '極太線 
        OilPaint                    '油絵 
        Crayon                      'クレヨン 
        ColorPencil                 '色鉛筆 
        ColoringBookFine            '塗り絵レイヤー細かい
        ColoringBook                '塗り絵レイヤー 
    End Enum

End Class
