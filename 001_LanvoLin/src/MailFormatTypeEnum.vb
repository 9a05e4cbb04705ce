''' <summary>
''' Ids of the rows in [Settings].[MailFormatType], passed as @FormatType to sp_GetMailFormatByID.
''' </summary>
Public Enum MailFormatTypeEnum
    MessageAboutEdo = 1
    Registration = 2
    ChangePassword = 3
    NewOrder = 4
    OrderStatus = 5
    ConfirmBoundEmail = 6
    ConfirmUnboundEmail = 7
    TextMessage = 8
    FromFriend = 9
    Discuss = 10
    QuestionAboutProduct = 11
End Enum
