''' <summary>
''' Shared setting limits and defaults used by frmSettings, plus path variables.
''' </summary>
Module modGlobals


    Public Const MinSeconds As Int16 = 60
    Public Const DefaultSeconds As Int16 = 300
    Public Const DefaultWords As Int16 = 500
    Public SETTINGS_FILE As String
    Public DATAPATH As String
End Module
