''' <summary>
''' Ein TreeNode, der zusätzlich ein beliebiges Datenobjekt mitführt
''' </summary>
Public Class ExTreeNode
    Inherits TreeNode

    Private m_coData As Object

    ''' <summary>Das dem Knoten zugeordnete Datenobjekt</summary>
    Public ReadOnly Property Data() As Object
        Get
            Return m_coData
        End Get
    End Property

    ''' <summary>
    ''' The parameterless constructor lets the base Clone create an instance of this type, which the
    ''' cast in Clone relies on.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal valName As String, ByVal valText As String, Optional ByVal valObject As Object = Nothing, _
                   Optional ByVal valImageKey As String = Nothing, Optional ByVal valSelectedImageKey As String = Nothing)
        Me.New()
        Me.Name = valName
        ' Tag keeps the text as passed, so LanguageSupport.TranslateControl can later replace a
        ' "{key}" text with its translation.
        Tag = valText
        Text = valText
        m_coData = valObject
        ' Image keys default to the node name, so New("root", "Root") uses "root" for both images.
        If valImageKey Is Nothing Then
            ImageKey = valName
        Else
            ImageKey = valImageKey
        End If
        If valSelectedImageKey Is Nothing Then
            SelectedImageKey = valName
        Else
            SelectedImageKey = valSelectedImageKey
        End If
    End Sub

    Public Shadows Function Clone() As ExTreeNode
        Dim node As ExTreeNode = CType(MyBase.Clone(), ExTreeNode)
        node.Text = Text
        node.Tag = Tag
        node.ImageKey = ImageKey
        node.SelectedImageKey = SelectedImageKey
        ' The base Clone does not know this field, so the data reference is assigned here and the
        ' clone shares the same object.
        node.m_coData = m_coData
        Return node
    End Function

End Class
