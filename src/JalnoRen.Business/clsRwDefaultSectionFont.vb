Imports JalnoRen.Interfaces
Imports System.Data
Imports NortaNix

''' <summary>
''' Read-only wrapper over one DataRow of default section font settings. Each property reads and
''' converts its column on every access.
''' </summary>
Public Class clsRwDefaultSectionFont
    Private mdr As DataRow

    Public Sub New(ByVal dr As DataRow)
        mdr = dr
    End Sub

    Public ReadOnly Property DefaultSectionFontKey() As Integer
        Get
            Return CInt(mdr(SU.Fields.DefaultSectionFontKey.ToString))
        End Get
    End Property

    Public ReadOnly Property SectionName() As String
        Get
            Return CStr(mdr(SU.Fields.SectionName.ToString))
        End Get
    End Property

    Public ReadOnly Property FontName() As String
        Get
            Return CStr(mdr(SU.Fields.FontName.ToString))
        End Get
    End Property

    Public ReadOnly Property FontSize() As Integer
        Get
            Return CInt(mdr(SU.Fields.FontSize.ToString))
        End Get
    End Property

    Public ReadOnly Property FontBold() As Boolean
        Get
            ' Each Font flag goes through CBool, so a numeric 0 reads False and any other number
            ' reads True.
            Return CBool(mdr(SU.Fields.FontBold.ToString))
        End Get
    End Property

    Public ReadOnly Property FontItalics() As Boolean
        Get
            Return CBool(mdr(SU.Fields.FontItalics.ToString))
        End Get
    End Property

    Public ReadOnly Property FontUnderline() As Boolean
        Get
            Return CBool(mdr(SU.Fields.FontUnderline.ToString))
        End Get
    End Property

    Public ReadOnly Property FontStrikeout() As Boolean
        Get
            Return CBool(mdr(SU.Fields.FontStrikeout.ToString))
        End Get
    End Property

    Public ReadOnly Property ForeColor() As Integer
        Get
            Return CInt(mdr(SU.Fields.ForeColor.ToString))
        End Get
    End Property

    Public ReadOnly Property ForeColorRGB() As System.Drawing.Color
        Get
            ' Color.FromArgb reads the integer as packed ARGB with alpha in the top byte. A stored
            ' -16776961 (0xFF0000FF) gives opaque blue, while a stored 255 gives blue with alpha
            ' 0, which is fully transparent.
            Return System.Drawing.Color.FromArgb(Me.ForeColor)
        End Get
    End Property

End Class
