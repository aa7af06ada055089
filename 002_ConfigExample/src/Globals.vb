''' <summary>
''' Settings object and file path shared by both forms.
''' </summary>
Module Globals
    Public Settings As New ConfigLib.Settings
    Public SettingFileName As String
End Module
