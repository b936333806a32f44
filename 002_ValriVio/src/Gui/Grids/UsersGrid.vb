Imports System.Resources

Namespace Gui.Grids
''' <summary>
''' Grid for user rows with the same image and date formatting helpers and row tagging as the task
''' grid.
''' </summary>
Public Class UsersGrid
    Inherits System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Only successfully loaded images are cached here.
    ''' </summary>
    Private m_HtImages As New Hashtable
    Private Const c_PriorityImagesPath As String = "Images\"
    Private m_ResourceManager As New ResourceManager("ValriVio.Localize", System.Reflection.Assembly.GetExecutingAssembly())

    ''' <summary>
    ''' The file path is relative to the process's current directory, not StartupPath. A failed load
    ''' adds nothing to the cache, so the next formatting of the same name tries the file again.
    ''' </summary>
    Private Sub FormatImage(ByVal imageCell As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        Dim ImageName As String = Me.Item(imageCell.ColumnIndex, imageCell.RowIndex).Value.ToString
        Dim myImage As System.Drawing.Image
        'See if we already have this image
        If m_HtImages.ContainsKey(ImageName) Then
            myImage = m_HtImages.Item(ImageName)
        Else
            Try
                myImage = Drawing.Image.FromFile(c_PriorityImagesPath & ImageName & ".gif")
                m_HtImages.Add(ImageName, myImage)
            Catch
                MessageBox.Show(m_ResourceManager.GetString("The_image_file") & " " & Application.StartupPath & "\Images\" & ImageName & m_ResourceManager.GetString("gif_was_not_found"), m_ResourceManager.GetString("File_Not_Found"))
                LogError.Write(m_ResourceManager.GetString("The_image_file") & " " & Application.StartupPath & "\Images\" & ImageName & m_ResourceManager.GetString("gif_was_not_found"))
                Exit Sub
            End Try
        End If
        imageCell.Value = myImage
        imageCell.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' Same date rules as the task grid; here the column painted red is the one named "DateDue".
    ''' </summary>
    Private Sub FormatDate(ByVal cell As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        If System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "de" Then
            cell.Value = String.Format("{0:d}", Convert.ToDateTime(cell.Value).ToString("dd/MM/yy"))
        Else
            cell.Value = String.Format("{0:d}", Convert.ToDateTime(cell.Value))
        End If

        If Me.Columns(cell.ColumnIndex).Name = "DateDue" Then
            cell.CellStyle.ForeColor = System.Drawing.Color.Red
        End If

        cell.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' Only sets DataSource: no primary key is set and no event is raised.
    ''' </summary>
    Public Sub DataBind(ByVal o As Schema.UserTable)
        Me.DataSource = o
    End Sub

    ''' <summary>Each bound row, after binding or sorting, carries its typed row in Tag for the lists' Open and Delete.</summary>
    Private Sub TagRows() Handles Me.DataBindingComplete, Me.Sorted
        ' Each row's Tag receives the DataRow behind its DataRowView, so the source must be a
        ' DataTable or DataView.
        For Each row As DataGridViewRow In Me.Rows
            row.Tag = CType(row.DataBoundItem, DataRowView).Row
        Next
    End Sub

End Class
End Namespace
