''' <summary>
''' Groups three enums used elsewhere: database kinds, LoaiSuKien values and control types, where
''' CtrlType.None is zero.
''' </summary>
Module mdlEnumNConst
    Enum DatabaseType
        SQLServer
        Oracle
    End Enum

    Enum LoaiSuKien
        Them
        Sua
        Xoa
    End Enum

    Enum CtrlType
        None
        TextBox
        ComboBox
        ListBox
        CheckBox
        RadioButton
        DateTimePicker
        LinkLabel
    End Enum
End Module
