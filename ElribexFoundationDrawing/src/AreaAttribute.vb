Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>
''' How an area is filled. Callers fill solid in ForeColor when HatchStyle is 0, else hatched in
''' ForeColor on BackColor.
''' </summary>
Public Class AreaAttribute
    Public Property ForeColor As Color = Color.LightGray
    Public Property BackColor As Color = Color.White
    Public Property HatchStyle As HatchStyle = 0

    Friend Function Copy() As AreaAttribute
        Return CType(MemberwiseClone(), AreaAttribute)
    End Function
End Class
