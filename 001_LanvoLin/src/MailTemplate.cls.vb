' Defines plain holders that carry String values, grouped one class per kind of message. Each
' class is a set of independent read/write properties, and each property is backed by one private
' field. There are no constructors, methods, validation or shared state, so values come back
' exactly as assigned, and a property never set returns Nothing rather than an empty string. A
' caller creates an instance, assigns the properties it needs in any order, and passes the object
' on. Nothing here reads, formats or checks the values.
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient


''' <summary>
''' Every value here is kept as text, including RegDate, so any date formatting must be done by
''' whoever sets it. No property converts or validates its input.
''' </summary>
Public Class clsMailParam_OnRegistration
    Private _FirstName As String
    Private _LastName As String
    Private _RegDate As String
    Private _Password As String
    Private _Login As String
    ''' <summary>
    ''' The backing field and its property both keep the spelling Subsrcibe. Any code that sets or
    ''' reads the value must use that exact name.
    ''' </summary>
    Private _Subsrcibe As String
    ''' <summary>
    ''' ShopURL is declared last among the fields but first among the properties. The order has no
    ''' effect, since each property touches only its own field.
    ''' </summary>
    Private _ShopURL As String

    Public Property ShopURL() As String
        Get
            Return _ShopURL
        End Get
        Set(ByVal value As String)
            _ShopURL = value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal value As String)
            _FirstName = value
        End Set
    End Property
    Public Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal value As String)
            _LastName = value
        End Set
    End Property
    Public Property RegDate() As String
        Get
            Return _RegDate
        End Get
        Set(ByVal value As String)
            _RegDate = value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property
    Public Property Login() As String
        Get
            Return _Login
        End Get
        Set(ByVal value As String)
            _Login = value
        End Set
    End Property
    Public Property Subsrcibe() As String
        Get
            Return _Subsrcibe
        End Get
        Set(ByVal value As String)
            _Subsrcibe = value
        End Set
    End Property
End Class

''' <summary>
''' The three strings are unrelated as far as this class goes. Nothing ties RecoveryCode to Link, so
''' a caller that builds a link containing the code must keep the two consistent itself.
''' </summary>
Public Class clsMailParam_OnPwdRepair
    Private _Login As String
    Private _RecoveryCode As String
    Private _Link As String
    Public Property RecoveryCode() As String
        Get
            Return _RecoveryCode
        End Get
        Set(ByVal value As String)
            _RecoveryCode = value
        End Set
    End Property
    Public Property Login() As String
        Get
            Return _Login
        End Get
        Set(ByVal value As String)
            _Login = value
        End Set
    End Property
    Public Property Link() As String
        Get
            Return _Link
        End Get
        Set(ByVal value As String)
            _Link = value
        End Set
    End Property
End Class

''' <summary>
''' Carries nine values, all typed String, including OrderID and TotalPrice. Numbers and amounts
''' must therefore arrive already rendered as text.
''' </summary>
Public Class clsMailParam_OnNewOrder
    Private _CustomerContacts As String
    Private _ShippingMethod As String
    Private _PaymentType As String
    Private _OrderTable As String
    Private _CurrentCurrencyCode As String
    ''' <summary>
    ''' No arithmetic or currency handling happens here. Combining TotalPrice with
    ''' CurrentCurrencyCode for display is left to whatever code reads the object.
    ''' </summary>
    Private _TotalPrice As String
    Private _Comments As String
    Private _Email As String
    Private _OrderID As String

    Public Property CustomerContacts() As String
        Get
            Return _CustomerContacts
        End Get
        Set(ByVal value As String)
            _CustomerContacts = value
        End Set
    End Property
    Public Property ShippingMethod() As String
        Get
            Return _ShippingMethod
        End Get
        Set(ByVal value As String)
            _ShippingMethod = value
        End Set
    End Property
    Public Property PaymentType() As String
        Get
            Return _PaymentType
        End Get
        Set(ByVal value As String)
            _PaymentType = value
        End Set
    End Property
    ''' <summary>
    ''' OrderTable holds a whole pre-built block of text in one string. Its layout is decided
    ''' entirely by the code that fills it.
    ''' </summary>
    Public Property OrderTable() As String
        Get
            Return _OrderTable
        End Get
        Set(ByVal value As String)
            _OrderTable = value
        End Set
    End Property

    Public Property CurrentCurrencyCode() As String
        Get
            Return _CurrentCurrencyCode
        End Get
        Set(ByVal value As String)
            _CurrentCurrencyCode = value
        End Set
    End Property
    Public Property TotalPrice() As String
        Get
            Return _TotalPrice
        End Get
        Set(ByVal value As String)
            _TotalPrice = value
        End Set
    End Property
    Public Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property
    Public Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property
    Public Property OrderID() As String
        Get
            Return _OrderID
        End Get
        Set(ByVal value As String)
            _OrderID = value
        End Set
    End Property
End Class

''' <summary>
''' Holds only the order identifier and its status text. Both are strings, so a numeric ID or status
''' value must be converted before assignment.
''' </summary>
Public Class clsMailParam_OnChangeOrderStatus
    Private _OrderID As String
    Private _OrderStatus As String
    Public Property OrderID() As String
        Get
            Return _OrderID
        End Get
        Set(ByVal value As String)
            _OrderID = value
        End Set
    End Property
    Public Property OrderStatus() As String
        Get
            Return _OrderStatus
        End Get
        Set(ByVal value As String)
            _OrderStatus = value
        End Set
    End Property
End Class

''' <summary>
''' Two independent strings, a sender name and the message body. Neither is trimmed or
''' length-checked.
''' </summary>
Public Class clsMailParam_OnSendMessage
    Private _Name As String
    Private _MessageText As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Public Property MessageText() As String
        Get
            Return _MessageText
        End Get
        Set(ByVal value As String)
            _MessageText = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same single Link property as clsMailParam_OnSubscribeActivate. The two are separate
''' types with no common base, so an instance of one cannot be passed where the other is expected.
''' </summary>
Public Class clsMailParam_OnSubscribeDeactivate
    Private _Link As String
    Public Property Link() As String
        Get
            Return _Link
        End Get
        Set(ByVal value As String)
            _Link = value
        End Set
    End Property
End Class

''' <summary>
''' Shaped exactly like clsMailParam_OnSubscribeDeactivate, yet it is a distinct type. Code can
''' therefore tell the two cases apart by type alone.
''' </summary>
Public Class clsMailParam_OnSubscribeActivate
    Private _Link As String
    Public Property Link() As String
        Get
            Return _Link
        End Get
        Set(ByVal value As String)
            _Link = value
        End Set
    End Property
End Class

''' <summary>
''' Carries the shop's values (ShopUrl, ShopName) together with the user's name, email, subject and
''' text. All six travel in one object.
''' </summary>
Public Class clsMailParam_OnFeedback
    Private _ShopUrl As String
    Private _ShopName As String
    Private _UserName As String
    Private _UserEmail As String
    Private _SubjectMessage As String
    Private _TextMessage As String
    Public Property ShopUrl() As String
        Get
            Return _ShopUrl
        End Get
        Set(ByVal value As String)
            _ShopUrl = value
        End Set
    End Property
    Public Property ShopName() As String
        Get
            Return _ShopName
        End Get
        Set(ByVal value As String)
            _ShopName = value
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property
    Public Property UserEmail() As String
        Get
            Return _UserEmail
        End Get
        Set(ByVal value As String)
            _UserEmail = value
        End Set
    End Property
    Public Property SubjectMessage() As String
        Get
            Return _SubjectMessage
        End Get
        Set(ByVal value As String)
            _SubjectMessage = value
        End Set
    End Property
    Public Property TextMessage() As String
        Get
            Return _TextMessage
        End Get
        Set(ByVal value As String)
            _TextMessage = value
        End Set
    End Property
End Class


''' <summary>
''' Groups the product's identity (SKU, ProductName, ProductLink) with one posted entry (Author,
''' DateString, Text, DeleteLink). DateString is a preformatted string, not a date value.
''' </summary>
Public Class clsMailParam_OnProductDiscuss
    Private _Author As String
    Private _DateString As String
    Private _Text As String
    Private _DeleteLink As String
    Private _SKU As String
    Private _ProductName As String
    Private _ProductLink As String
    Public Property SKU() As String
        Get
            Return _SKU
        End Get
        Set(ByVal value As String)
            _SKU = value
        End Set
    End Property
    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(ByVal value As String)
            _ProductName = value
        End Set
    End Property
    Public Property ProductLink() As String
        Get
            Return _ProductLink
        End Get
        Set(ByVal value As String)
            _ProductLink = value
        End Set
    End Property
    Public Property Author() As String
        Get
            Return _Author
        End Get
        Set(ByVal value As String)
            _Author = value
        End Set
    End Property
    Public Property DateString() As String
        Get
            Return _DateString
        End Get
        Set(ByVal value As String)
            _DateString = value
        End Set
    End Property
    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
    Public Property DeleteLink() As String
        Get
            Return _DeleteLink
        End Get
        Set(ByVal value As String)
            _DeleteLink = value
        End Set
    End Property
End Class

''' <summary>
''' Same Author, DateString and Text trio as the product discussion holder, plus one mail value.
''' There is no inheritance between the two classes, so the shared properties are declared twice.
''' </summary>
Public Class clsMailParam_OnQuestionAboutProduct
    Private _Author As String
    Private _DateString As String
    Private _Text As String
    Private _Mail As String
    Public Property Author() As String
        Get
            Return _Author
        End Get
        Set(ByVal value As String)
            _Author = value
        End Set
    End Property
    Public Property DateString() As String
        Get
            Return _DateString
        End Get
        Set(ByVal value As String)
            _DateString = value
        End Set
    End Property
    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
    ''' <summary>
    ''' The public name is UserMain while the backing field is _Mail. Callers must use UserMain,
    ''' because no property named Mail exists.
    ''' </summary>
    Public Property UserMain() As String
        Get
            Return _Mail
        End Get
        Set(ByVal value As String)
            _Mail = value
        End Set
    End Property
End Class


''' <summary>
''' Three independent strings for a recipient, a URL and a sender. Nothing checks that To or From
''' hold addresses.
''' </summary>
Public Class clsMailParam_OnSendFriend
    Private _To As String
    Private _Url As String
    Private _From As String
    ''' <summary>
    ''' To and From are Visual Basic keywords, so their declarations need square brackets. Member
    ''' access after a dot, such as obj.To, works without them.
    ''' </summary>
    Public Property [To]() As String
        Get
            Return _To
        End Get
        Set(ByVal value As String)
            _To = value
        End Set
    End Property
    Public Property Url() As String
        Get
            Return _Url
        End Get
        Set(ByVal value As String)
            _Url = value
        End Set
    End Property
    Public Property [From]() As String
        Get
            Return _From
        End Get
        Set(ByVal value As String)
            _From = value
        End Set
    End Property

End Class
