Namespace ZENTEREL
    Partial Class GARVEVEL_APP
        Inherits System.Windows.Forms.Form

        Friend WithEvents Timer1 As Timer
        Friend WithEvents Button_USB As Button
        Friend WithEvents RadioButton_Settings As RadioButton
        Friend WithEvents RadioButton_DownloadMemory As RadioButton
        Friend WithEvents RadioButton_FormatMemory As RadioButton
        Friend WithEvents RadioButton_OpenFile As RadioButton
        Friend WithEvents Label_MainMenu As Label
        Friend WithEvents Button_ReadStop As Button
        Friend WithEvents Button_Apply As Button
        Friend WithEvents Label_Status1 As Label
        Friend WithEvents Button_Screenshot As Button
        Friend WithEvents RadioButton_Main As RadioButton
        Friend WithEvents Label_Gavg As Label
        Friend WithEvents Label_ALgma As Label
        Friend WithEvents Label_Tgmax As Label
        Friend WithEvents Label_Gmax As Label
        Friend WithEvents Label_Vmde As Label
        Friend WithEvents Label_Vdes As Label
        Friend WithEvents Label_Vmas As Label
        Friend WithEvents Label_Vasc As Label
        Friend WithEvents Label_Tdes As Label
        Friend WithEvents Label_Tasc As Label
        Friend WithEvents Label_ALvma As Label
        Friend WithEvents Label_ALmax As Label
        Friend WithEvents Button_PLOT As Button
        Friend WithEvents TextBox_Ymax As TextBox
        Friend WithEvents Label21 As Label
        Friend WithEvents TextBox_Ymin As TextBox
        Friend WithEvents Label20 As Label
        Friend WithEvents TextBox_Xmax As TextBox
        Friend WithEvents Label19 As Label
        Friend WithEvents TextBox_Xmin As TextBox
        Friend WithEvents Label14 As Label
        Friend WithEvents ToolTip1 As ToolTip
        Friend WithEvents TextBox_SetupTime As TextBox
        Friend WithEvents Label_SetupTime As Label
        Friend WithEvents Button_VEGA9 As Button
        Friend WithEvents Button_ResetAll As Button
        Friend WithEvents Label25 As Label
        Friend WithEvents TextBox_FilterFactor As TextBox
        Friend WithEvents ProgressBar_Main As ProgressBar
        Friend WithEvents Label1 As Label
        Friend WithEvents TextBox_FilterSpeed As TextBox
        Friend WithEvents Label2 As Label
        Friend WithEvents TextBox_FilterAcceleration As TextBox
        Friend WithEvents Label_times As Label
        Friend WithEvents TextBox_Data As TextBox
        Friend WithEvents Button_LIVE As Button
        Friend WithEvents PictureBox1 As PictureBox
        Friend WithEvents TextBox_0 As TextBox
        Friend WithEvents TextBox_180 As TextBox
        Friend WithEvents TextBox_270 As TextBox
        Friend WithEvents TextBox_90 As TextBox
        Friend WithEvents Button_Read_ACC As Button
        Friend WithEvents Button_Apply_ACC As Button
        Friend WithEvents CheckBox_X As CheckBox
        Friend WithEvents CheckBox_Y As CheckBox
        Friend WithEvents CheckBox_Z As CheckBox
        Friend WithEvents CheckBox_90 As CheckBox
        Friend WithEvents CheckBox_180 As CheckBox
    End Class
End Namespace
