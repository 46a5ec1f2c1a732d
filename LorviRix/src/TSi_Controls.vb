' The designers of FinEPS and LanleTor name the TeldeVia_ controls TSi_: the same controls under a second name.
Public Class TSi_Button : Inherits TeldeVia_Button : End Class
Public Class TSi_CheckBox : Inherits TeldeVia_CheckBox : End Class
Public Class TSi_ComboBox : Inherits TeldeVia_ComboBox : End Class
Public Class TSi_DataGridView : Inherits TeldeVia_DataGridView : End Class
Public Class TSi_DateTimePicker : Inherits TeldeVia_DateTimePicker : End Class
Public Class TSi_FileNameTextbox : Inherits TeldeVia_FileNameTextbox : End Class
Public Class TSi_PasswordTextBox : Inherits TeldeVia_PasswordTextBox : End Class
Public Class TSi_PasswordWithNoSTTextBox : Inherits TeldeVia_PasswordWithNoSTTextBox : End Class
Public Class TSi_RadioButton : Inherits TeldeVia_RadioButton : End Class
Public Class TSi_TextBox : Inherits TeldeVia_TextBox : End Class
Public Class TSi_TextboxWithNo_ : Inherits TeldeVia_TextboxWithNo_ : End Class
