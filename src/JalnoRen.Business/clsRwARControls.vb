' Wraps ActiveReports Picture and Shape controls in _clsRwARControl subclasses so that a property
' grid shows a chosen set of their properties. Each getter reads the wrapped control directly.
' Each setter instead passes the property name and the new value to the base class's
' UpdateProperty. Values the control has no member for, such as the wizard and conversion-temp
' file paths, are kept as extra properties under "Tag" through GetExtraProperty and
' AssignExtraProperty. The three picture wrappers wrap the same control type but show different
' views of it. The wizard helpers build on each other: HasValue is checked first, then Exists on
' disk, then LoadImage.
#Region "History"
#End Region
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports SU = NortaNix.SU
''' <summary>
''' Picture wrapper with appearance properties plus the wizard and conversion-temp file names. _ctl
''' holds a typed reference to the same control passed to the base constructor, so getters can read
''' Picture members without a cast.
''' </summary>
<System.CLSCompliant(False)> Public Class clsRwARPicture
    Inherits _clsRwARControl
#Region "Declarations"
    Private _ctl As DataDynamics.ActiveReports.Picture
#End Region
#Region "Methods"
    Public Sub New(ByVal pic As DataDynamics.ActiveReports.Picture)
        MyBase.New(pic)
        _ctl = pic
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Getters here and below return the live control value. Setters pass a property name string to
    ''' UpdateProperty, so each string must stay in step with the member it names.
    ''' </summary>
    <DefaultValue(GetType(Drawing.Color), "Transparent"), _
  Description("Background color of the control area."), _
  Browsable(True), Category("Appearance")> _
  Public Overloads Property BackColor() As System.Drawing.Color
        Get
            Return _ctl.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("BackColor", Value)
        End Set
    End Property
    <Browsable(True), Category("Appearance"), _
 DefaultValue(GetType(Drawing.Color), "Transparent"), _
 Description("The border line color around the picture control.")> _
 Public Overloads Property LineColor() As System.Drawing.Color
        Get
            Return _ctl.LineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("LineColor", Value)
        End Set
    End Property
    <DefaultValue(GetType(DataDynamics.ActiveReports.LineStyle), "Transparent"), _
Description("Pen style used to paint the border around the picture control."), _
Browsable(True), Category("Appearance")> _
Public Overloads Property LineStyle() As DataDynamics.ActiveReports.LineStyle
        Get
            Return _ctl.LineStyle
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.LineStyle)
            UpdateProperty("LineStyle", Value)
        End Set
    End Property
    <Browsable(True), Category("Appearance"), _
DefaultValue(0.0F), _
Description("Pen width used to draw the border around the picture control.")> _
Public Overloads Property LineWeight() As Single
        Get
            Return _ctl.LineWeight
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("LineWeight", Value)
        End Set
    End Property
    <Browsable(True), Category("Appearance"), _
    DefaultValue(GetType(DataDynamics.ActiveReports.PictureAlignment), "Center"), _
    Description("Position of the image within the control area.")> _
    Public Overloads Property PictureAlignment() As DataDynamics.ActiveReports.PictureAlignment
        Get
            Return _ctl.PictureAlignment
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.PictureAlignment)
            UpdateProperty("PictureAlignment", Value)
        End Set
    End Property
    <Browsable(True), Category("Appearance"), _
        DefaultValue(GetType(DataDynamics.ActiveReports.SizeModes), "Clip"), _
        Description("Position of image within control area.")> _
        Public Overloads Property SizeMode() As DataDynamics.ActiveReports.SizeModes
        Get
            Return _ctl.SizeMode
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.SizeModes)
            UpdateProperty("SizeMode", Value)
        End Set
    End Property
    <Browsable(True), Category("Data"), _
        Description("The image to be printed."), Editor(GetType(System.Drawing.Design.ImageEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Overloads Property Image() As System.Drawing.Image
        Get
            Return _ctl.Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            UpdateProperty("Image", Value)
        End Set
    End Property
    ''' <summary>
    ''' Picture has no member for this path. It is stored as an extra property under "Tag", hidden
    ''' from the grid, and read back by the three helper methods below.
    ''' </summary>
    <Browsable(False), Category("Data"), _
        Description("The file name to use in the image.")> _
    Public Overloads Property FileNameWizard() As String
        Get
            Return GetExtraProperty("FileNameWizard", "Tag")
        End Get
        Set(ByVal Value As String)
            AssignExtraProperty("FileNameWizard", Value, "Tag")
        End Set
    End Property
    ''' <summary>
    ''' True exactly when the stored path has a non-zero length as measured by
    ''' EVDERELStrings.Length.
    ''' </summary>
    Public Function FileNameWizardHasValue() As Boolean
        If (EVDEREL.EVDERELStrings.Length(FileNameWizard) = 0) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' The value is checked first, so File.Exists is never reached with an empty path. File.Exists
    ''' resolves a relative path against the process's current directory.
    ''' </summary>
    Public Function FileNameWizardExists() As Boolean
        If (FileNameWizardHasValue() = False) Then Return False
        If (System.IO.File.Exists(FileNameWizard) = False) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Loads the wizard file into the picture and switches sizing to Zoom. Any exception returns
    ''' False; if reading the file fails, _ctl.Image is not assigned and the previous image stays in
    ''' place.
    ''' </summary>
    Public Function FileNameWizardLoadImage() As Boolean
        Try
            If FileNameWizardExists() = False Then Return False
            ' Both assignments go straight to the control rather than through UpdateProperty,
            ' unlike the property setters above.
            _ctl.Image = Drawing.Image.FromFile(FileNameWizard)
            _ctl.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Hidden temp path kept under "Tag" like FileNameWizard. The conversion-temp wrapper below
    ''' uses the same key, shows it read-only and clears it.
    ''' </summary>
    <Browsable(False), Category("Data"), _
    Description("The temp image file path that may exist. User must correct it.")> _
    Public Overloads Property FileNameConversionTemp() As String
        Get
            Return GetExtraProperty("FileNameConversionTemp", "Tag")
        End Get
        Set(ByVal Value As String)
            AssignExtraProperty("FileNameConversionTemp", Value, "Tag")
        End Set
    End Property
    Public Function FileNameConversionTempHasValue() As Boolean
        If EVDEREL.EVDERELStrings.Length(FileNameConversionTemp) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
#End Region
End Class
''' <summary>
''' Another view of a Picture control, showing only the image and the conversion-temp path.
''' FileNameConversionTemp is read-only in the grid, so in the grid it is cleared by choosing an
''' image.
''' </summary>
<System.CLSCompliant(False)> Public Class clsRwARPictureFileNameConversionTemp
    Inherits _clsRwARControl
#Region "Declarations"
    Private _ctl As DataDynamics.ActiveReports.Picture
#End Region
#Region "Methods"
    Public Sub New(ByVal pic As DataDynamics.ActiveReports.Picture)
        MyBase.New(pic)
        _ctl = pic
    End Sub
#End Region
#Region "Properties"
    <Browsable(True), Category("Data"), [ReadOnly](True), _
    Description("The old file name previously used by the image.")> _
        Public Overloads Property FileNameConversionTemp() As String
        Get
            Return GetExtraProperty("FileNameConversionTemp", "Tag")
        End Get
        Set(ByVal Value As String)
            AssignExtraProperty("FileNameConversionTemp", Value, "Tag")
        End Set
    End Property
    Public Function FileNameConversionTempHasValue() As Boolean
        If EVDEREL.EVDERELStrings.Length(FileNameConversionTemp) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    <Browsable(True), Category("Data"), _
        Description("The image to be printed."), Editor(GetType(System.Drawing.Design.ImageEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Overloads Property Image() As System.Drawing.Image
        Get
            Return _ctl.Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            UpdateProperty("Image", Value)
            ' Image is read back from the control after the update, so the temp path is blanked
            ' only when the control really holds an image. Setting Nothing keeps the path.
            If Image Is Nothing = False Then
                FileNameConversionTemp = ""
            End If
        End Set
    End Property
#End Region
End Class
''' <summary>
''' Wizard-only view of a Picture control. Its one property is hidden from the grid and uses the
''' same "FileNameWizard" key and "Tag" target as clsRwARPicture.
''' </summary>
<System.CLSCompliant(False)> Public Class clsRwARPictureFileNameWizard
    Inherits _clsRwARControl
#Region "Declarations"
    Private _ctl As DataDynamics.ActiveReports.Picture
#End Region
#Region "Methods"
    Public Sub New(ByVal pic As DataDynamics.ActiveReports.Picture)
        MyBase.New(pic)
        _ctl = pic
    End Sub
#End Region
#Region "Properties"
    <Browsable(False), Category("Data"), _
        Description("The file name to use in the image.")> _
        Public Overloads Property FileNameWizard() As String
        Get
            Return GetExtraProperty("FileNameWizard", "Tag")
        End Get
        Set(ByVal Value As String)
            AssignExtraProperty("FileNameWizard", Value, "Tag")
        End Set
    End Property
#End Region
End Class
''' <summary>
''' Shape wrapper whose defaults differ from the picture's: black, solid, weight 1.0, rectangle
''' style. RoundingRadius is presented as a percentage string.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARShape
    Inherits _clsRwARControl
#Region "Declarations"
    Private _ctl As DataDynamics.ActiveReports.Shape
#End Region
#Region "Methods"
    Public Sub New(ByVal shp As DataDynamics.ActiveReports.Shape)
        MyBase.New(shp)
        _ctl = shp
    End Sub
#End Region
#Region "Properties"
    <Browsable(True), _
    Category("Appearance"), _
    DefaultValue(GetType(Drawing.Color), "Transparent"), _
    Description("Background color of the control area.")> _
        Public Overloads Property BackColor() As System.Drawing.Color
        Get
            Return _ctl.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("BackColor", Value)
        End Set
    End Property
    <Browsable(True), _
        Category("Appearance"), _
        DefaultValue(GetType(Drawing.Color), "Black"), _
        Description("The line color used to draw the shape.")> _
        Public Overloads Property LineColor() As System.Drawing.Color
        Get
            Return _ctl.LineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("LineColor", Value)
        End Set
    End Property
    <Browsable(True), _
    Category("Appearance"), _
    DefaultValue(GetType(DataDynamics.ActiveReports.LineStyle), "Solid"), _
    Description("Pen style used to draw the shape.")> _
        Public Overloads Property LineStyle() As DataDynamics.ActiveReports.LineStyle
        Get
            Return _ctl.LineStyle
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.LineStyle)
            UpdateProperty("LineStyle", Value)
        End Set
    End Property
    <Browsable(True), Category("Appearance"), _
    DefaultValue(1.0F), _
    Description("Pen width used to draw the shape in pixels.")> _
    Public Overloads Property LineWeight() As Single
        Get
            Return _ctl.LineWeight
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("LineWeight", Value)
        End Set
    End Property
    <Browsable(True), Category("Appearance"), _
    DefaultValue(GetType(DataDynamics.ActiveReports.ShapeType), "Rectangle"), _
    Description("Shape type to be printed.")> _
        Public Overloads Property Style() As DataDynamics.ActiveReports.ShapeType
        Get
            Return _ctl.Style
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.ShapeType)
            UpdateProperty("Style", Value)
        End Set
    End Property
    ''' <summary>
    ''' The grid shows a string while the control holds a Single. Reading 12.5 rounds away from zero
    ''' to "13%", and a non-numeric value reads as "10%".
    ''' </summary>
    <Browsable(True), Category("Appearance"), _
    Description("Radius as a percentage value for each corner of the RoundRect shape control.")> _
        Public Overloads Property RoundingRadius() As String
        Get
            If EVDEREL.EVDERELNumbers.IsNumeric(_ctl.RoundingRadius) = False Then Return "10%"
            Return Math.Round(CDbl(_ctl.RoundingRadius), 0, MidpointRounding.AwayFromZero).ToString & "%"
        End Get
        Set(ByVal Value As String)
            ' Accepts "15%", " 15 " or "15 %": the percent sign is removed and spaces are trimmed,
            ' leaving "15", which is stored as 15.0. Text that is still not numeric after this,
            ' such as "abc%", is dropped with no change made.
            Value = EVDEREL.EVDERELStrings.Replace(Value, "%", "")
            Value = EVDEREL.EVDERELStrings.Trim(Value)
            If EVDEREL.EVDERELNumbers.IsNumeric(Value) = False Then Return
            UpdateProperty("RoundingRadius", CSng(Value))
        End Set
    End Property
#End Region
End Class
