Partial Public Class Form_DefaultSettings
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Friend WithEvents CustomLabel12 As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomTextBox_Font As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomTextBox_DefaultFont As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomTextBox_GothicFont As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomTextBox_GothicDefaultFont As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomFontComboBox_Font As jp.co.braravel.CustomComponent.CustomFontComboBox
    Friend WithEvents CustomFontComboBox_DefaultFont As jp.co.braravel.CustomComponent.CustomFontComboBox
    Friend WithEvents CustomFontComboBox_GothicFont As jp.co.braravel.CustomComponent.CustomFontComboBox
    Friend WithEvents CustomFontComboBox_GothicDefaultFont As jp.co.braravel.CustomComponent.CustomFontComboBox
    Friend WithEvents CustomTextBox_Sample As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomLabel_Sample As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabelCaution_Sample As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents DataGrid_Sample As System.Windows.Forms.DataGrid
    Friend WithEvents PropertyGrid_Setting As System.Windows.Forms.PropertyGrid
    Friend WithEvents Dataset_DefaultColorSettings As Dataset_DefaultColorSettings
    Friend WithEvents Dataset_DefaultSettings As Dataset_DefaultSettings
    Friend WithEvents Panel_Sample As System.Windows.Forms.Panel
    Friend WithEvents CustomComboBox_Sample As jp.co.braravel.CustomComponent.CustomComboBox
    Friend WithEvents Panel_SettingName As System.Windows.Forms.Panel
    Friend WithEvents CustomLabel_CaptionSample As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomComboBox_ReadOnlySample As jp.co.braravel.CustomComponent.CustomComboBox
    Friend WithEvents CustomTextBox_ReadOnlySample As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomLabel_SettingName As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomButton_SettingSave As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomButton_Sample As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomComboBox_SettingNames As jp.co.braravel.CustomComponent.CustomComboBox
    Friend WithEvents CustomButton_SettingDelete As jp.co.braravel.CustomComponent.CustomButton
    Friend WithEvents CustomTextBox_SettingName As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CheckBox_AutoLogin As System.Windows.Forms.CheckBox
    Friend WithEvents CustomLabel_Company As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents Panel_AutoLogin As System.Windows.Forms.Panel
    Friend WithEvents FlatComboBox_Company As jp.co.braravel.CustomComponent.CustomComboBox
    Friend WithEvents CustomTextBox_UserName As jp.co.braravel.CustomComponent.CustomTextBox
    Friend WithEvents CustomLabel_UserName As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomLabel_Password As jp.co.braravel.CustomComponent.CustomLabel
    Friend WithEvents CustomTextBox_Password As jp.co.braravel.CustomComponent.CustomTextBox
#End Region

End Class
