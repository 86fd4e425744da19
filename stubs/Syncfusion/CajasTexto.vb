' Stand-in for the Syncfusion Windows Forms library (not available here): the text boxes of
' Syncfusion.Windows.Forms.Tools. All are WinForms TextBoxes (the program gathers them as TextBox).
' CurrencyTextBox, IntegerTextBox and PercentTextBox keep a number and show it in their Text, formatted
' with the current culture (under es-ES: "1.234,50 €", "21,00 %"); reading the value parses what is in
' the Text, so a number typed by the user or written into Text by code is what the value gives back.
' When the box loses the focus its Text is formatted again; a text that is not a number, or is outside
' MinValue..MaxValue, is handled as OnValidationFailed says (by default back to the previous value).

Imports System.ComponentModel
Imports System.Globalization

Namespace Syncfusion.Windows.Forms.Tools

    Public Class TextBoxExt
        Inherits TextBox
        Implements ISupportInitialize

        Public Property Border3DStyle As Border3DStyle = Border3DStyle.Sunken
        Public Property BorderColor As Color = SystemColors.WindowFrame
        Public Property BorderSides As Border3DSide = Border3DSide.All

        ' Between BeginInit and EndInit (the designer's InitializeComponent) the values the designer
        ' sets raise no TextChanged: the form's handlers would run before its other controls exist.
        Private m_Iniciando As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_Iniciando = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_Iniciando = False
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If Not m_Iniciando Then MyBase.OnTextChanged(e)
        End Sub
    End Class

    ' Shared work of the three number boxes: the value is kept as a Decimal (Valor), the text is
    ' Formatear(Valor); Leer parses the text back (Nothing when it is no number).
    Public MustInherit Class NumberTextBox
        Inherits TextBoxExt

        Private m_Valor As Decimal
        Private m_Nulo As String = ""

        Public Property OnValidationFailed As OnValidationFailed = OnValidationFailed.ResetToPreviousValue
        Public Property PositiveColor As Color = SystemColors.WindowText
        Public Property ZeroColor As Color = SystemColors.WindowText

        ' The text shown when the box is empty; an empty box or one showing NullString is worth 0.
        Public Property NullString As String
            Get
                Return m_Nulo
            End Get
            Set(ByVal value As String)
                m_Nulo = If(value, "")
            End Set
        End Property

        Protected MustOverride Function Formatear(ByVal valor As Decimal) As String
        Protected MustOverride Function Leer(ByVal texto As String) As Decimal?
        Protected MustOverride ReadOnly Property Minimo As Decimal
        Protected MustOverride ReadOnly Property Maximo As Decimal

        Protected Function Formato() As NumberFormatInfo
            Return CType(CultureInfo.CurrentCulture.NumberFormat.Clone(), NumberFormatInfo)
        End Function

        ' Parses texto once simbolo is taken out; sign, thousands and the culture's decimal separator allowed.
        Protected Function LeerNumero(ByVal texto As String, ByVal simbolo As String, ByVal nfi As NumberFormatInfo) As Decimal?
            Dim s As String = If(texto, "")
            If simbolo <> "" Then s = s.Replace(simbolo, "")
            s = s.Trim()
            Dim d As Decimal
            If Decimal.TryParse(s, NumberStyles.Number Or NumberStyles.AllowParentheses, nfi, d) Then Return d
            Return Nothing
        End Function

        Protected Property Valor As Decimal
            Get
                Dim t As String = Text
                If t = Formatear(m_Valor) Then Return m_Valor
                If t.Trim() = "" OrElse t = m_Nulo Then Return 0D
                Dim d As Decimal? = Leer(t)
                If d.HasValue Then Return d.Value
                Return m_Valor
            End Get
            Set(ByVal value As Decimal)
                m_Valor = value
                Text = Formatear(value)
            End Set
        End Property

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            Dim t As String = Text
            If t.Trim() = "" OrElse t = m_Nulo Then
                m_Valor = 0D
            ElseIf t <> Formatear(m_Valor) Then
                Dim d As Decimal? = Leer(t)
                If d.HasValue AndAlso d.Value >= Minimo AndAlso d.Value <= Maximo Then
                    Valor = d.Value
                Else
                    Select Case OnValidationFailed
                        Case OnValidationFailed.RevertToNullString, OnValidationFailed.UseNullString, OnValidationFailed.EventClear
                            m_Valor = 0D
                            Text = m_Nulo
                        Case OnValidationFailed.SetToMinValue
                            Valor = Math.Max(Minimo, Math.Min(Maximo, 0D))
                        Case OnValidationFailed.Block, OnValidationFailed.Cancel
                            e.Cancel = True
                        Case Else
                            Valor = m_Valor
                    End Select
                End If
            End If
            MyBase.OnValidating(e)
        End Sub
    End Class

    Public Class CurrencyTextBox
        Inherits NumberTextBox

        Private m_Simbolo As String = CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
        Private m_Decimales As Integer = CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalDigits

        Public Property MinValue As Decimal = Decimal.MinValue
        Public Property MaxValue As Decimal = Decimal.MaxValue

        Public Property CurrencySymbol As String
            Get
                Return m_Simbolo
            End Get
            Set(ByVal value As String)
                Dim v As Decimal = DecimalValue
                m_Simbolo = If(value, "")
                DecimalValue = v
            End Set
        End Property

        Public Property CurrencyDecimalDigits As Integer
            Get
                Return m_Decimales
            End Get
            Set(ByVal value As Integer)
                Dim v As Decimal = DecimalValue
                m_Decimales = value
                DecimalValue = v
            End Set
        End Property

        Public Property DecimalValue As Decimal
            Get
                Return Valor
            End Get
            Set(ByVal value As Decimal)
                Valor = value
            End Set
        End Property

        Private Function FormatoMoneda() As NumberFormatInfo
            Dim nfi As NumberFormatInfo = Formato()
            nfi.CurrencySymbol = m_Simbolo
            nfi.CurrencyDecimalDigits = m_Decimales
            Return nfi
        End Function

        Protected Overrides Function Formatear(ByVal valor As Decimal) As String
            Return valor.ToString("C", FormatoMoneda()).Trim()
        End Function

        Protected Overrides Function Leer(ByVal texto As String) As Decimal?
            Return LeerNumero(texto, m_Simbolo, FormatoMoneda())
        End Function

        Protected Overrides ReadOnly Property Minimo As Decimal
            Get
                Return MinValue
            End Get
        End Property

        Protected Overrides ReadOnly Property Maximo As Decimal
            Get
                Return MaxValue
            End Get
        End Property
    End Class

    Public Class IntegerTextBox
        Inherits NumberTextBox

        Public Property MinValue As Long = Long.MinValue
        Public Property MaxValue As Long = Long.MaxValue

        Public Property IntegerValue As Long
            Get
                Return CLng(Math.Round(Valor))
            End Get
            Set(ByVal value As Long)
                Valor = value
            End Set
        End Property

        Protected Overrides Function Formatear(ByVal valor As Decimal) As String
            Return Math.Round(valor).ToString("0", Formato())
        End Function

        Protected Overrides Function Leer(ByVal texto As String) As Decimal?
            Return LeerNumero(texto, "", Formato())
        End Function

        Protected Overrides ReadOnly Property Minimo As Decimal
            Get
                Return MinValue
            End Get
        End Property

        Protected Overrides ReadOnly Property Maximo As Decimal
            Get
                Return MaxValue
            End Get
        End Property
    End Class

    ' PercentValue is the percentage (21 for 21 %), DoubleValue the same as a fraction (0.21).
    ' MinValue and MaxValue bound the percentage.
    Public Class PercentTextBox
        Inherits NumberTextBox

        Private m_Decimales As Integer = CultureInfo.CurrentCulture.NumberFormat.PercentDecimalDigits

        Public Property MinValue As Double = Double.MinValue
        Public Property MaxValue As Double = Double.MaxValue

        Public Property PercentDecimalDigits As Integer
            Get
                Return m_Decimales
            End Get
            Set(ByVal value As Integer)
                Dim v As Decimal = Valor
                m_Decimales = value
                Valor = v
            End Set
        End Property

        Public Property PercentValue As Double
            Get
                Return CDbl(Valor)
            End Get
            Set(ByVal value As Double)
                Valor = CDec(value)
            End Set
        End Property

        Public Property DoubleValue As Double
            Get
                Return PercentValue / 100
            End Get
            Set(ByVal value As Double)
                PercentValue = value * 100
            End Set
        End Property

        Private Function FormatoPorcentaje() As NumberFormatInfo
            Dim nfi As NumberFormatInfo = Formato()
            nfi.PercentDecimalDigits = m_Decimales
            Return nfi
        End Function

        Protected Overrides Function Formatear(ByVal valor As Decimal) As String
            Return (valor / 100D).ToString("P", FormatoPorcentaje())
        End Function

        Protected Overrides Function Leer(ByVal texto As String) As Decimal?
            Dim nfi As NumberFormatInfo = FormatoPorcentaje()
            Return LeerNumero(texto, nfi.PercentSymbol, nfi)
        End Function

        Protected Overrides ReadOnly Property Minimo As Decimal
            Get
                Return If(MinValue <= CDbl(Decimal.MinValue), Decimal.MinValue, CDec(MinValue))
            End Get
        End Property

        Protected Overrides ReadOnly Property Maximo As Decimal
            Get
                Return If(MaxValue >= CDbl(Decimal.MaxValue), Decimal.MaxValue, CDec(MaxValue))
            End Get
        End Property
    End Class

End Namespace
