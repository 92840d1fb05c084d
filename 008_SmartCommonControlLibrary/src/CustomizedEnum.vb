' Defines the Label's border options, with OwnerDraw meaning a frame the control paints itself,
' and the positions a calendar can take.
Option Strict On
Option Explicit On 

Imports Smart.Common.ClassLibrary

#Region "境界線の種類"
Public Enum BorderStyles
    ''' <summary>なし(標準)</summary>
    None

    ''' <summary>単線 </summary>
    FixedSingle

    ''' <summary>3D表現 </summary>
    Fixed3D

    ''' <summary>ユーザー描画</summary>
    OwnerDraw
End Enum
#End Region

#Region "カレンダーの表示位置"
Public Enum CalenderAlignment
    BottomLeft = 0
    BottomCenter = 1
    BottomRight = 2
    RightTop = 3
    RightMiddle = 4
    RightBottom = 5
    ''' <summary>
    ''' Alias: Right has value 3, so it compares equal to RightTop.
    ''' </summary>
    Right = RightTop
End Enum
#End Region
