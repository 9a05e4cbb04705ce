' Holds name/value string pairs for payment module parameters. PaymentParam stores only the pair.
' PaymentParam2 also records a kind, eType.param or eType.formHead, which defaults to eType.param
' when the constructor is called without it.
Imports Microsoft.VisualBasic
Imports System

Namespace Modules.Payment
    Public Class PaymentParam


        Public Sub New(ByVal paramStr As String, ByVal valueStr As String)
            _ParamStr = paramStr
            _ValueStr = valueStr
        End Sub

        ''' <summary>
        ''' The empty-string initializer runs before the constructor body, so the constructor's
        ''' argument always replaces it, even when that argument is Nothing.
        ''' </summary>
        Private _ParamStr As String = ""
        Public Property Param() As String
            Get
                Return _ParamStr
            End Get
            Set(ByVal value As String)
                _ParamStr = value
            End Set
        End Property

        Private _ValueStr As String = ""
        Public Property Value() As String
            Get
                Return _ValueStr
            End Get
            Set(ByVal value As String)
                _ValueStr = value
            End Set
        End Property
    End Class 'PaymentParam


    Public Class PaymentParam2


        ''' <summary>
        ''' Leaving out the third argument gives eType.param, the same value as the field's
        ''' initializer.
        ''' </summary>
        Public Sub New(ByVal param As String, ByVal value As String, Optional ByVal eType As eType = eType.param)
            _Param = param
            _Value = value
            _Type = eType
        End Sub

        Private _Param As String = ""
        Public Property Param() As String
            Get
                Return _Param
            End Get
            Set(ByVal value As String)
                _Param = value
            End Set
        End Property

        Private _Value As String = ""
        Public Property Value() As String
            Get
                Return _Value
            End Get
            Set(ByVal value As String)
                _Value = value
            End Set
        End Property

        Public Enum eType
            ''' <summary>
            ''' The numbers 0 and 1 are given explicitly, so each member's underlying value stays
            ''' fixed even if members are reordered.
            ''' </summary>
            param = 0
            formHead = 1
        End Enum

        Private _Type As eType = eType.param
        Public Property Type() As eType
            Get
                Return _Type
            End Get
            Set(ByVal value As eType)
                _Type = value
            End Set
        End Property

    End Class 'PaymentParam2

End Namespace
