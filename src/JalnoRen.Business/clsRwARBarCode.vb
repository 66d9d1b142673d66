' Wraps an ActiveReports Barcode control so that its settings can be edited in a property grid,
' grouped by category and by barcode symbology. Most getters read straight from the wrapped
' control. Most setters pass a property name and the value to UpdateProperty from the base class;
' for the Code128, Code49, QRCode and PDF417 settings that name is a dotted path into a nested
' option object. Several integer setters clamp their input to a fixed range before that call, and
' the QR model setter re-runs the version setter so the version is clamped against the new model.
' The constructor fills a Shared list of "View.Field" names, and a nested converter offers those
' names as the only choices for DataField.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports.Barcode
Imports DataDynamics.ActiveReports
Imports EVDEREL

<CLSCompliant(False)> _
Public Class clsRwARBarCode : Inherits _clsRwARControl

    ''' <summary>
    ''' Shared, so one list serves all instances. Each new instance replaces it, so the DataField
    ''' dropdown of every barcode shows the field list given to the most recently constructed one.
    ''' </summary>
    Private Shared _DataFieldList As Collections.Specialized.StringCollection
    ''' <summary>
    ''' Typed reference to the same Barcode that is passed to the base constructor; the getters read
    ''' current values from it.
    ''' </summary>
    Private _ctl As DataDynamics.ActiveReports.Barcode

    ''' <summary>
    ''' The Barcode goes to the base constructor and is also kept in _ctl. oFieldList is optional
    ''' and only feeds the Shared dropdown list.
    ''' </summary>
    Public Sub New(ByVal oBarCode As DataDynamics.ActiveReports.Barcode, Optional ByVal oFieldList As clsRwViewFields = Nothing)
        MyBase.New(oBarCode)

        _ctl = oBarCode

        ' Replaced even when no field list is given, so constructing without oFieldList leaves the
        ' dropdown empty for all instances.
        _DataFieldList = New Collections.Specialized.StringCollection
        If oFieldList IsNot Nothing Then
            For k As Integer = 0 To oFieldList.Count - 1
                ' Each entry has the form "View.Field": view Orders and field Total give
                ' "Orders.Total", which is the form the DataField setter splits back apart.
                _DataFieldList.Add(oFieldList.Item(k).View & "." & oFieldList.Item(k).Field)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Property grid converter for DataField. It reports standard values as both supported and
    ''' exclusive, so the grid shows a dropdown limited to the entries of the Shared _DataFieldList.
    ''' </summary>
    Private Class DataFieldList
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(_DataFieldList)
        End Function

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The exclusive converter only limits what the grid accepts; code can still assign any string
    ''' here, including an "=" expression.
    ''' </summary>
    <Category("Data"), _
    Description("The field name to bind to the control."), _
    TypeConverter(GetType(DataFieldList)), _
    Browsable(True)> _
    Public Property DataField() As String
        Get
            Return _ctl.DataField
        End Get
        Set(ByVal Value As String)
            ' A value that begins with "=", as taken by EVDERELStrings.Left, is passed through
            ' whole as the DataField, without splitting off a source or touching DataSource.
            If EVDERELStrings.Left(Value, 1) = "=" Then
                UpdateProperty("DataField", Value)
                Exit Property
            End If

            ' Otherwise the text before the dot becomes DataSource and the rest becomes the field
            ' name. For "Orders.Total" with the dot found at index 6, DataSource becomes "Orders"
            ' and DataField becomes "Total". Without a dot the value is used as it is, and
            ' DataSource keeps its previous value.
            Dim n As Integer = EVDERELStrings.IndexOf(Value, ".", True)
            If n > -1 Then
                Me.DataSource() = Value.Substring(0, n)
                UpdateProperty("DataField", Value.Substring(n + 1))
            Else
                UpdateProperty("DataField", Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid. Writes DataField exactly as given, skipping both the "=" check and the
    ''' split into source and field that the DataField setter performs.
    ''' </summary>
    <Browsable(False)> _
    <Category("Z_TESTING")> _
    Public WriteOnly Property DataFieldOverride() As String
        Set(ByVal Value As String)
            UpdateProperty("DataField", Value)
        End Set
    End Property

    ''' <summary>
    ''' Marked read-only for the grid, so a user changes it only through the DataField setter. It is
    ''' read and written through the base class extra-property helpers under the name "DataSource"
    ''' with "Tag", not through _ctl.
    ''' </summary>
    <Category("Data"), _
    Description("The DataField's source."), _
    Browsable(True), _
    [ReadOnly](True)> _
    Public Property DataSource() As String
        Get
            Return GetExtraProperty("DataSource", "Tag")
        End Get
        Set(ByVal Value As String)
            AssignExtraProperty("DataSource", Value, "Tag")
        End Set
    End Property


    <Category("Appearance"), _
    Description("The horizontal alignment of the caption in the control."), _
    DefaultValue(GetType(System.Drawing.StringAlignment), "Center"), _
    Browsable(True)> _
    Public Property Alignment() As System.Drawing.StringAlignment
        Get
            Return _ctl.Alignment
        End Get
        Set(ByVal Value As System.Drawing.StringAlignment)
            UpdateProperty("Alignment", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("Background color of the control area."), _
    DefaultValue(GetType(System.Drawing.Color), "Transparent"), _
    Browsable(True)> _
    Public Property BackColor() As System.Drawing.Color
        Get
            Return _ctl.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("BackColor", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("Background color of the control area."), _
    DefaultValue(GetType(BarCodeDirection), "LeftToRight"), _
    Browsable(True)> _
    Public Property Direction() As BarCodeDirection
        Get
            Return _ctl.Direction
        End Get
        Set(ByVal Value As BarCodeDirection)
            UpdateProperty("Direction", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("The caption's font settings."), _
    Browsable(True)> _
    Public Property Font() As System.Drawing.Font
        Get
            Return _ctl.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            UpdateProperty("Font", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("The foreground color of the control."), _
    DefaultValue(GetType(System.Drawing.Color), "Black"), _
    Browsable(True)> _
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return _ctl.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("ForeColor", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("Type of code, or symbology, the barcode control will use to generate the barcode."), _
    DefaultValue(GetType(BarCodeStyle), "Ansi39"), _
    Browsable(True)> _
    Public Property Style() As BarCodeStyle
        Get
            Return _ctl.Style
        End Get
        Set(ByVal Value As BarCodeStyle)
            UpdateProperty("Style", Value)
        End Set
    End Property

    <Category("Behavior"), _
    Description("Determines if the barcode automatically stretches to fit the control."), _
    DefaultValue(True), _
    Browsable(True)> _
    Public Property AutoSize() As Boolean
        Get
            Return _ctl.AutoSize
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("AutoSize", Value)
        End Set
    End Property

    <Category("Behavior"), _
    Description("The caption's vertical position relative to the barcode symbol."), _
    DefaultValue(GetType(BarCodeCaptionPosition), "None"), _
    Browsable(True)> _
    Public Property CaptionPosition() As BarCodeCaptionPosition
        Get
            Return _ctl.CaptionPosition
        End Get
        Set(ByVal Value As BarCodeCaptionPosition)
            UpdateProperty("CaptionPosition", Value)
        End Set
    End Property

    <Category("Behavior"), _
    Description("Determines if a checksum of the barcode is computed and included in the barcode when applicable. (No effect on style EAN-13.)"), _
    DefaultValue(False), _
    Browsable(True)> _
    Public Property CheckSumEnabled() As Boolean
        Get
            Return _ctl.CheckSumEnabled
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("CheckSumEnabled", Value)
        End Set
    End Property

    ''' <summary>
    ''' Passed through unchanged; no range is enforced here, unlike the Code49, QR and PDF417
    ''' integer settings below.
    ''' </summary>
    <Category("Layout"), _
    Description("0 expands barcode to fit control. Width ratio is 1 to 0.012 inches. So 2 has a value of 0.024 inches (while 10 yields 0.12 inches) for the narrowest bars."), _
    DefaultValue(0.0F), _
    Browsable(True)> _
    Public Property BarWidth() As Single
        Get
            Return _ctl.BarWidth
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("BarWidth", Value)
        End Set
    End Property

    <Category("StyleCode128"), _
    Description("The resolution of the printer."), _
    DefaultValue(0), _
    Browsable(True)> _
    Public Property Code128Dpi() As Integer
        Get
            Return _ctl.Code128.Dpi
        End Get
        Set(ByVal Value As Integer)
            ' The name is the dotted path of the nested Code128 option and matches the getter's
            ' _ctl.Code128.Dpi. The same form is used for the Code49, QRCode and PDF417 settings.
            UpdateProperty("Code128.Dpi", Value)
        End Set
    End Property

    <Category("StyleCode128"), _
    Description("The adjustment size by dot. (Effective only with style EAN128FNC1.) When adjusting, it is necessary to also set DPI and ModuleSize to improve the barcode's readability."), _
    DefaultValue(0), _
    Browsable(True)> _
    Public Property Code128BarAdjust() As Integer
        Get
            Return _ctl.Code128.BarAdjust
        End Get
        Set(ByVal Value As Integer)
            UpdateProperty("Code128.BarAdjust", Value)
        End Set
    End Property

    <Category("StyleCode128"), _
    Description("The horizontal size of the barcode module."), _
    DefaultValue(0), _
    Browsable(True)> _
    Public Property Code128ModuleSize() As Integer
        Get
            Return _ctl.Code128.ModuleSize
        End Get
        Set(ByVal Value As Integer)
            UpdateProperty("Code128.ModuleSize", Value)
        End Set
    End Property

    <Category("StyleCode49"), _
    Description("If true, any value not expressed by a single barcode is expressed by splitting it into several barcodes. (If the Group property is 2, the grouped barcode's second symbol is created.)"), _
    DefaultValue(False), _
    Browsable(True)> _
    Public Property Code49Grouping() As Boolean
        Get
            Return _ctl.Code49.Grouping
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("Code49.Grouping", Value)
        End Set
    End Property

    <Category("StyleCode49"), _
    Description("The number of the barcode that is to be created when split into several portions. May only set if Grouping is True. (Valid entries are 0 to 8.)"), _
    DefaultValue(0), _
    Browsable(True)> _
    Public Property Code49Group() As Integer
        Get
            Return _ctl.Code49.Group
        End Get
        Set(ByVal Value As Integer)
            ' Clamps to 0..8 before the update: 12 becomes 8 and -3 becomes 0.
            If Value > 8 Then
                Value = 8
            End If
            If Value < 0 Then
                Value = 0
            End If
            UpdateProperty("Code49.Group", Value)
        End Set
    End Property

    <Category("StyleQRCode"), _
    Description("The QRCode's model."), _
    DefaultValue(GetType(Options.QRCodeModel), "Model2"), _
    Browsable(True)> _
    Public Property QRCodeModel() As Options.QRCodeModel
        Get
            Return _ctl.QRCode.Model
        End Get
        Set(ByVal Value As Options.QRCodeModel)
            ' Order matters here. The model is updated first, and then the version is assigned to
            ' itself so that the version setter re-clamps it against the model it reads from _ctl.
            ' For example, version 30 becomes 14 once the control reports Model1.
            UpdateProperty("QRCode.Model", Value)
            QRCodeVersion = QRCodeVersion
        End Set
    End Property

    <Category("StyleQRCode"), _
    Description("Error correction capability, which increases barcode size. Range: L (lowest), M, Q, H (highest)."), _
    DefaultValue(GetType(Options.QRCodeErrorLevel), "L"), _
    Browsable(True)> _
    Public Property QRCodeErrorLevel() As Options.QRCodeErrorLevel
        Get
            Return _ctl.QRCode.ErrorLevel
        End Get
        Set(ByVal Value As Options.QRCodeErrorLevel)
            UpdateProperty("QRCode.ErrorLevel", Value)
        End Set
    End Property

    <Category("StyleQRCode"), _
    Description("The QRCode's version, indicating barcode size; 1 to 14 for Model1 and 1 to 40 for Model2. (If -1, the version most suited is automatically determined.)"), _
    DefaultValue(-1), _
    Browsable(True)> _
    Public Property QRCodeVersion() As Integer
        Get
            Return _ctl.QRCode.Version
        End Get
        Set(ByVal Value As Integer)
            ' Zero or any negative value becomes -1. A positive value is capped at 14 under Model1
            ' and at 40 under Model2, so 50 becomes 40 under Model2; any other model gets no upper
            ' cap.
            If Value <= 0 Then
                Value = -1
            End If
            If _ctl.QRCode.Model = Options.QRCodeModel.Model1 Then
                If Value > 14 Then
                    Value = 14
                End If
            ElseIf _ctl.QRCode.Model = Options.QRCodeModel.Model2 Then
                If Value > 40 Then
                    Value = 40
                End If
            End If
            UpdateProperty("QRCode.Version", Value)
        End Set
    End Property

    <Category("StyleQRCode"), _
    Description("The pattern used for the masking to balance brightness to confirm QRCode's read. (If -1, it is set automatically, which is recommended for most uses.)"), _
    DefaultValue(GetType(Options.QRCodeMask), "Auto"), _
    Browsable(True)> _
    Public Property QRCodeMask() As Options.QRCodeMask
        Get
            Return _ctl.QRCode.Mask
        End Get
        Set(ByVal Value As Options.QRCodeMask)
            UpdateProperty("QRCode.Mask", Value)
        End Set
    End Property

    <Category("StyleQRCode"), _
    Description("If true, a connected single barcode is created. Connection means that any value which cannot be expressed by a single barcode is split into several barcodes. (If the ConnectionNumber property is 2, the connected barcode's second symbol is created.)"), _
    DefaultValue(False), _
    Browsable(True)> _
    Public Property QRCodeConnection() As Boolean
        Get
            Return _ctl.QRCode.Connection
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("QRCode.Connection", Value)
        End Set
    End Property

    <Category("StyleQRCode"), _
    Description("The connection number, used with the Connection property. (Valid entries are 0 to 15.)"), _
    DefaultValue(0), _
    Browsable(True)> _
    Public Property QRCodeConnectionNumber() As Integer
        Get
            Return _ctl.QRCode.ConnectionNumber
        End Get
        Set(ByVal Value As Integer)
            ' Clamped to 0..15: -1 becomes 0 and 20 becomes 15.
            If Value < 0 Then
                Value = 0
            End If
            If Value > 15 Then
                Value = 15
            End If
            UpdateProperty("QRCode.ConnectionNumber", Value)
        End Set
    End Property

    <Category("StylePDF417"), _
    Description("Column numbers for barcode. (Valid entries are 1 to 30.) Default -1 automatically determines it."), _
    DefaultValue(-1), _
    Browsable(True)> _
    Public Property PDF417Column() As Integer
        Get
            Return _ctl.PDF417.Column
        End Get
        Set(ByVal Value As Integer)
            ' Zero and negative values collapse to -1, so the stored value is either -1 or 1..30;
            ' 45 becomes 30.
            If Value <= 0 Then
                Value = -1
            End If
            If Value > 30 Then
                Value = 30
            End If
            UpdateProperty("PDF417.Column", Value)
        End Set
    End Property

    <Category("StylePDF417"), _
    Description("Row numbers for barcode. (Valid entries are 3 to 90.) Default -1 automatically determines it."), _
    DefaultValue(-1), _
    Browsable(True)> _
    Public Property PDF417Row() As Integer
        Get
            Return _ctl.PDF417.Row
        End Get
        Set(ByVal Value As Integer)
            ' Anything at or below 2, including 1 and 2, becomes -1, so the stored value is either
            ' -1 or 3..90; 100 becomes 90.
            If Value <= 2 Then
                Value = -1
            End If
            If Value > 90 Then
                Value = 90
            End If
            UpdateProperty("PDF417.Row", Value)
        End Set
    End Property

    <Category("StylePDF417"), _
    Description("Error correction capability, which increases barcode size. (Valid entries are 0 to 8.) Default -1 automatically configures it."), _
    DefaultValue(-1), _
    Browsable(True)> _
    Public Property PDF417ErrorLevel() As Integer
        Get
            Return _ctl.PDF417.ErrorLevel
        End Get
        Set(ByVal Value As Integer)
            ' Negative values become -1 while 0 is kept, so the stored value is either -1 or 0..8;
            ' -5 becomes -1 and 9 becomes 8.
            If Value < 0 Then
                Value = -1
            End If
            If Value > 8 Then
                Value = 8
            End If
            UpdateProperty("PDF417.ErrorLevel", Value)
        End Set
    End Property

    <Category("StylePDF417"), _
    Description("The PDF417 barcode's type."), _
    DefaultValue(GetType(Options.PDF417Type), "Normal"), _
    Browsable(True)> _
    Public Property PDF417Type() As Options.PDF417Type
        Get
            Return _ctl.PDF417.Type
        End Get
        Set(ByVal Value As Options.PDF417Type)
            UpdateProperty("PDF417.Type", Value)
        End Set
    End Property

End Class
