' Payment methods valued 0, 1, 2 and 4; the other five names are aliases that share those values.
Namespace Data
    Public Enum PaperPaymentMethod
        BankOrder = 0
        PaymentOrder = 1
        Check = 2
        NonPaperMethod = 4
        Luggage = BankOrder
        Bill2 = BankOrder
        Bill = PaymentOrder
        noPaper = NonPaperMethod
        Bank = NonPaperMethod
    End Enum
End Namespace
