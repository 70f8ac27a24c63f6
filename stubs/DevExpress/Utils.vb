' Stand-in for DevExpress.Utils (DevExpress XtraNavBar): the view style the designers pass to NavBarControl.Styles.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace DevExpress.Utils

    Public Enum HorzAlignment
        Center
    End Enum

    Public Enum VertAlignment
        Center
    End Enum

    ''' <summary>Font and colours for one part of the bar ("GroupHeader" or "Item"). The code only ever
    ''' asks for centred text, which is what NavBarControl draws; the flags, image and gradient are kept out.</summary>
    Public Class ViewStyleEx
        Friend ReadOnly Font As Font
        Friend ReadOnly BackColor As Color
        Friend ReadOnly ForeColor As Color

        Public Sub New(ByVal name As String, ByVal parentName As String, ByVal font As Font, ByVal text As String,
                       ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean,
                       ByVal hAlignment As HorzAlignment, ByVal vAlignment As VertAlignment, ByVal image As Image,
                       ByVal backColor As Color, ByVal foreColor As Color, ByVal backColor2 As Color,
                       ByVal gradientMode As LinearGradientMode)
            Me.Font = font
            Me.BackColor = backColor
            Me.ForeColor = foreColor
        End Sub
    End Class

End Namespace
