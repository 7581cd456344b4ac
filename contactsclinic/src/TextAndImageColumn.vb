''' <summary>
''' Provides a DataGridView column whose cells are TextAndImageCell and whose image serves as the
''' default for every cell that has no image of its own. Setting the column image widens the left
''' padding of DefaultCellStyle. A cell that sets its own image writes its own Style instead, and
''' that style takes precedence over the column default.
''' </summary>
Public Class TextAndImageColumn
    Inherits DataGridViewTextBoxColumn

    Public Sub New()
        ' The grid clones this template for each new row, so TextAndImageCell.Clone decides what
        ' each new cell starts with.
        CellTemplate = New TextAndImageCell()
    End Sub

    Public Overloads Overrides Function Clone() As Object
        Dim dataGridViewColumn As TextAndImageColumn = TryCast(MyBase.Clone(), TextAndImageColumn)
        ' The base Clone does not know these private fields, so without this step a cloned column
        ' would lose its default image.
        dataGridViewColumn._imageValue = _imageValue
        dataGridViewColumn._imageSize = _imageSize
        Return dataGridViewColumn
    End Function

    Private _imageValue As Image
    Private _imageSize As Size
    Public Property Image() As Image
        Get
            Return _imageValue
        End Get
        Set(value As Image)
            _imageValue = value
            _imageSize = If(value Is Nothing, Size.Empty, value.Size)

            Dim paddingMidLeft As Padding = Me.DefaultCellStyle.Padding
            ' A 24x24 image sets the left padding to 24 and keeps the other three sides, while
            ' Nothing sets it to 0.
            Me.DefaultCellStyle.Padding = New Padding(Me.ImageSize.Width, paddingMidLeft.Top, paddingMidLeft.Right, paddingMidLeft.Bottom)
        End Set
    End Property

    Private ReadOnly Property TextAndImageCellTemplate() As TextAndImageCell
        Get
            Return TryCast(Me.CellTemplate, TextAndImageCell)
        End Get
    End Property

    ''' <summary>
    ''' This always holds the size of the last image assigned, or Size.Empty after Nothing, and the
    ''' Image setter reads it for the padding width.
    ''' </summary>
    Friend ReadOnly Property ImageSize() As Size
        Get
            Return _imageSize
        End Get
    End Property

End Class
