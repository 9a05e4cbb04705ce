' Input kinds numbered 0 to 4; TextBox is another name for TextBox_SingleLine (3).
Namespace Data
    Public Enum CustomOptionInputType
        DropDownList
        RadioButton
        CheckBox
        TextBox_SingleLine
        TextBox_MultiLine
        TextBox = TextBox_SingleLine
    End Enum
End Namespace
