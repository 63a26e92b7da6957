' Maps a parameter's EditType string to concrete parameter model and view classes. CreateParameter
' builds a model from an XML parameter node. ReCreateParameter builds a fresh model from an
' existing parameter using the same mapping. CreateParameterView builds the matching editor view
' and attaches it to the model through its View property. The string constants are the recognised
' EditType values; any other value yields Nothing from all three factories.
Option Explicit On
Option Strict On

Imports System.Xml

Public Class ParameterFactory

    Public Const CONST_TYPE_EDIT_LIST As String = "ListEdit"
    Public Const CONST_TYPE_EDIT_COM As String = "ComPortEdit"
    Public Const CONST_TYPE_EDIT_NUMERIC As String = "NumericEdit"
    Public Const CONST_TYPE_EDIT_STRING As String = "StringEdit"
    Public Const CONST_TYPE_EDIT_FILE As String = "FileEdit"
    Public Const CONST_TYPE_EDIT_PATH As String = "PathEdit"
    Public Const CONST_TYPE_LIST_RADIO As String = "RadioList"
    Public Const CONST_TYPE_EDIT_FILELIST As String = "FileListEdit"

    ''' <summary>
    ''' Only the file and list/radio edit types get specialised model classes; string, numeric, COM
    ''' port, path and file-list parameters all use the base PropertyParameter. Throws when the node
    ''' is Nothing, and returns Nothing for an unrecognised EditType, so callers must check the
    ''' result.
    ''' </summary>
    Public Shared Function CreateParameter(ByVal valParameterNode As XmlNode, ByVal valPropertyFile As PropertyFile, ByVal valPropertyFolder As PropertyFolder) As PropertyParameter
        If valParameterNode Is Nothing Then
            Throw New Exception("Empty Parameter-Node!")
        End If

        ' The EditType attribute is the only input to the choice below, and it is compared against
        ' the exact constant strings.
        Dim lvEditType As String = PropertyFile.GetAttributeValue("EditType", valParameterNode, True)
        Dim lvCreatedParameter As PropertyParameter = Nothing
        Select Case lvEditType
            Case CONST_TYPE_EDIT_FILE
                lvCreatedParameter = New PropertyParameter_FileModel(valParameterNode, valPropertyFile, valPropertyFolder)
            Case CONST_TYPE_EDIT_LIST, CONST_TYPE_LIST_RADIO
                lvCreatedParameter = New PropertyParameter_ListModel(valParameterNode, valPropertyFile, valPropertyFolder)
            Case CONST_TYPE_EDIT_STRING, CONST_TYPE_EDIT_NUMERIC, CONST_TYPE_EDIT_COM, CONST_TYPE_EDIT_PATH, CONST_TYPE_EDIT_FILELIST
                lvCreatedParameter = New PropertyParameter(valParameterNode, valPropertyFile, valPropertyFolder)
                Exit Select
        End Select
        Return lvCreatedParameter
    End Function

    ''' <summary>
    ''' Chooses the model class from EditType exactly as CreateParameter does, but passes the
    ''' existing parameter to each class's constructor instead of an XML node. Throws for Nothing
    ''' and returns Nothing for an unknown EditType.
    ''' </summary>
    Public Shared Function ReCreateParameter(ByVal valPropertyParameter As PropertyParameter) As PropertyParameter
        If valPropertyParameter Is Nothing Then
            Throw New Exception("Empty Parameter!")
        End If

        Dim lvEditType As String = valPropertyParameter.EditType
        Dim lvCreatedParameter As PropertyParameter = Nothing
        Select Case lvEditType
            Case CONST_TYPE_EDIT_FILE
                lvCreatedParameter = New PropertyParameter_FileModel(valPropertyParameter)
            Case CONST_TYPE_EDIT_LIST, CONST_TYPE_LIST_RADIO
                lvCreatedParameter = New PropertyParameter_ListModel(valPropertyParameter)
            Case CONST_TYPE_EDIT_STRING, CONST_TYPE_EDIT_NUMERIC, CONST_TYPE_EDIT_COM, CONST_TYPE_EDIT_PATH, CONST_TYPE_EDIT_FILELIST
                lvCreatedParameter = New PropertyParameter(valPropertyParameter)
                Exit Select
        End Select
        Return lvCreatedParameter
    End Function

    ''' <summary>
    ''' Unlike the model factories, each edit type has its own view class; for example, RadioList
    ''' and ListEdit share a model class but get different views. A parameter with an empty ID gets
    ''' no view, and its View property is left untouched.
    ''' </summary>
    Public Shared Function CreateParameterView(ByVal valPropertyParamter As PropertyParameter) As PropertyParameter_View
        If valPropertyParamter Is Nothing Then
            Throw New Exception("Empty Parameter!")
        End If

        Dim lvCreatedView As PropertyParameter_View = Nothing
        If valPropertyParamter.ID <> "" Then

            Select Case valPropertyParamter.EditType
                Case CONST_TYPE_EDIT_LIST
                    lvCreatedView = New PropertyParameter_ListEdit(valPropertyParamter)
                Case CONST_TYPE_LIST_RADIO
                    lvCreatedView = New PropertyParameter_RadioList(valPropertyParamter)
                Case CONST_TYPE_EDIT_STRING
                    lvCreatedView = New PropertyParameter_StringEdit(valPropertyParamter)
                Case CONST_TYPE_EDIT_NUMERIC
                    lvCreatedView = New PropertyParameter_NumericEdit(valPropertyParamter)
                Case CONST_TYPE_EDIT_COM
                    lvCreatedView = New PropertyParameter_COMEdit(valPropertyParamter)
                Case CONST_TYPE_EDIT_PATH
                    lvCreatedView = New PropertyParameter_PathEdit(valPropertyParamter)
                Case CONST_TYPE_EDIT_FILE
                    lvCreatedView = New PropertyParameter_FileEdit(valPropertyParamter)
                Case CONST_TYPE_EDIT_FILELIST
                    lvCreatedView = New PropertyParameter_FileListEdit(valPropertyParamter)
            End Select

            ' This runs for any non-empty ID, so an unrecognised EditType sets View to Nothing and
            ' replaces any earlier view.
            valPropertyParamter.View = lvCreatedView
        End If
        Return lvCreatedView
    End Function
End Class
