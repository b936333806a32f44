Imports System.Resources
Imports System.Reflection
Imports ValriVio.Business
Imports ValriVio.Schema

Namespace Gui.Grids
Public Class ProjectsGrid
    Inherits System.Windows.Forms.DataGridView

#Region "Class Variables"

    Private m_ResourceManager As ResourceManager

#End Region

#Region "Class Constructors"

    Public Sub New()

        ' Localized strings are looked up under the ValriVio.Localize resource name in this
        ' assembly.
        m_ResourceManager = New ResourceManager("ValriVio.Localize", Assembly.GetExecutingAssembly())

    End Sub

#End Region

#Region "Class Methods"

    ''' -----------------------------------------------------------------------------
    ''' Public Sub    :   DataBind
    ''' 
    ''' <summary>Binds the grid to the given project table.</summary>
    ''' <param name="o">ProjectTable data structure</param>
    ''' 
    Public Sub DataBind(ByVal o As ProjectTable)

        ' Assigning Nothing unbinds the grid and clears its rows.
        Me.DataSource = o

    End Sub

    ''' <summary>Each bound row, after binding or sorting, carries its typed row in Tag for the lists' Open and Delete.</summary>
    Private Sub TagRows() Handles Me.DataBindingComplete, Me.Sorted
        For Each row As DataGridViewRow In Me.Rows
            row.Tag = CType(row.DataBoundItem, DataRowView).Row
        Next
    End Sub

#End Region

End Class
End Namespace
