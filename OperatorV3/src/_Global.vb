''' <summary>
''' Constant file names for the language dictionary and the options XML file.
''' </summary>
Module _Global
    Public Const g_sLanguageFileName As String = "Dictionary.xml"
    Public Const g_sOptionsFileName As String = "Options.xml"

End Module
