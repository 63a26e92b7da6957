' This module holds a collection of derived controls that carry an additional object
Public Class ExTreeNode
    Inherits TreeNode

    ''' <summary>
    ''' Attached at construction and read only through MyObject; nothing replaces it afterwards.
    ''' </summary>
    Private m_coObject As Object

    ''' <summary>
    ''' The text goes to the TreeNode base; valObject is stored as given.
    ''' </summary>
    Public Sub New(valText As String, valObject As Object)
        MyBase.New(valText)
        m_coObject = valObject
    End Sub

    Public ReadOnly Property MyObject() As Object
        Get
            Return m_coObject
        End Get
    End Property
End Class

Public Class ExComboBox
    Inherits ComboBox

    Private m_coObject As Object

    ''' <summary>
    ''' Only the attached object is taken here; the combo box itself is set up by the base
    ''' constructor.
    ''' </summary>
    Public Sub New(valObject As Object)
        m_coObject = valObject
    End Sub

    Public ReadOnly Property MyObject() As Object
        Get
            Return m_coObject
        End Get
    End Property

End Class
