Imports System.Web

Namespace Data
Public Class CurrencyInfo
    ''' <summary>
    ''' islftsmbl is a String assigned to a Boolean property, so VB converts it. "True", "False" and
    ''' numeric text (non-zero means True) are accepted; other text throws InvalidCastException.
    ''' </summary>
    Public Sub New(ByVal islftsmbl As String, ByVal sformat As String, ByVal smbl As String)
        IsLeftSymbol = islftsmbl
        Format = sformat
        Symbol = smbl
    End Sub

    Private _IsLeftSymbol As Boolean
    ''' <summary>
    ''' The class only stores these three values. It applies neither Format nor Symbol itself.
    ''' </summary>
    Public Property IsLeftSymbol() As Boolean
        Get
            Return _IsLeftSymbol
        End Get
        Set(ByVal value As Boolean)
            _IsLeftSymbol = value
        End Set
    End Property


    Private _Format As String
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal value As String)
            _Format = value
        End Set
    End Property

    Private _Symbol As String
    Public Property Symbol() As String
        Get
            Return _Symbol
        End Get
        Set(ByVal value As String)
            _Symbol = value
        End Set
    End Property
End Class
End Namespace
