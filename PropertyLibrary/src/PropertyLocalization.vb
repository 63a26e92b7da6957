' Holds a Source string and a tree node fixed to the name and text "localization", using the
' "Localization" icon in both states, and shows Source in a one-column grid.
Imports System.Windows.Forms

Public Class PropertyLocalization
    Private m_coNode As ExTreeNode
    Private m_sSource As String

    Public Property Node() As ExTreeNode
        Get
            Return m_coNode
        End Get
        Set(ByVal value As ExTreeNode)
            m_coNode = value
        End Set
    End Property

    Public Property Source() As String
        Get
            Return m_sSource
        End Get
        Set(ByVal value As String)
            m_sSource = value
        End Set
    End Property


    'Mainconstructor
    Public Sub New(ByVal valSource As String)
        m_sSource = valSource
        m_coNode = New ExTreeNode("localization", "localization", Me, "Localization", "Localization")
    End Sub

    Public Sub DrawToGridView(ByVal valGridView As DataGridView)
        ' Adds its column on every call and writes Source into cell 0 of a new row, so the grid
        ' has to start without columns.
        valGridView.Columns.Add("Source", "Source")
        Dim rowIndex As Integer = valGridView.Rows.Add
        valGridView.Rows(rowIndex).Cells(0).Value = Source
    End Sub

End Class
