' Implements a DataGridView text cell that can show an image, either its own or the default image
' of its owning TextAndImageColumn, and shifts the cell's text right by that image's width through
' left padding. Clone carries the image fields across, so cells created from a column's template
' keep them. Painting is left to the base text box cell. The many auto-properties hold per-row
' contact and message state that other code sets and reads; this cell's own code never uses them.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class TextAndImageCell
    Inherits DataGridViewTextBoxCell

    Private _imageValue As Image
    Private _imageSize As Size

    Public Overloads Overrides Function Clone() As Object
        ' MyBase.Clone copies the base cell's state but not this subclass's private fields, so
        ' they are copied by hand; the auto-properties below are not copied and start at their
        ' defaults in the clone.
        Dim dataGridViewCell As TextAndImageCell = TryCast(MyBase.Clone(), TextAndImageCell)
        dataGridViewCell._imageValue = _imageValue
        dataGridViewCell._imageSize = _imageSize
        Return dataGridViewCell
    End Function

    Public Property Image() As Image
        Get
            ' Enable default image
            If OwningColumn Is Nothing OrElse OwningTextAndImageColumn Is Nothing Then
                Return _imageValue
            End If

            ' Enable overriding from the cell level
            If _imageValue IsNot Nothing Then
                ' The cell's own image takes precedence; the column image is used only while this
                ' field is Nothing.
                Return _imageValue
            Else
                ' Inherit the image from the owning column.
                Return OwningTextAndImageColumn.Image
            End If
        End Get
        Set(value As Image)
            _imageValue = value
            ' When the value is Nothing, the size comes from the column's image, if any.
            Dim shownImage As Image = Me.Image
            _imageSize = If(shownImage Is Nothing, Size.Empty, shownImage.Size)

            ' InheritedStyle merges column, row and grid styles, so top, right and bottom keep
            ' whatever padding is in effect there.
            Dim paddingMidLeft As Padding = Me.InheritedStyle.Padding

            ' Only the left padding is replaced, and the old left value is discarded: with
            ' inherited padding (4,2,4,2) and a 16x16 image the cell style becomes (16,2,4,2).
            ' Because it is written to this cell's Style, it overrides the column's
            ' DefaultCellStyle padding.
            Me.Style.Padding = New Padding(_imageSize.Width, paddingMidLeft.Top, paddingMidLeft.Right, paddingMidLeft.Bottom)
        End Set
    End Property

    Public Property mrow As Boolean = False
    Public Property User As Boolean
    Public Property GroupName As String = String.Empty
    Public Property Filename As String
    Public Property priority As String
    Public Property mbold As String = False
    Public Property mdate As String
    Public Property checked As Boolean
    Public Property LeaveChatroom As Boolean
    Public Property role As String
    Public Property chatroomUserscount As String
    Public Property notification As Boolean
    Public Property chatroomid As String
    Public Property file As String
    Public Property UserId As Integer = 0

    Public Property chkpoint As Point
    Public Property Expand As Boolean = True
    Public Property Recentcount As Boolean = False
    Public Property incoming As Boolean = False

    Public Property NewMessage As Boolean = False
    Public Property LastMessage As String = String.Empty
    Public Property ckey As String
    Public Property NotesTitle As String = String.Empty
    Public Property StIckynotes As Boolean = False
    Public Property LastModifiedDate As Date
    Public Property FromName As String = String.Empty

    Public Property IsUnread As Boolean = True
    Public Property IsDelivered As Boolean = False
    Public Property IsServerDelivered As Boolean = False
    Public Property IsEdit As Boolean = False
    Public _closerect As Rectangle
    Private _clrbk As Color = Color.White


    Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer _
                                  , cellState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String _
                                  , cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle _
                                  , paintParts As DataGridViewPaintParts)
        Try

            ' The base cell draws background, border and text inside cellStyle's padding, which
            ' leaves the reserved strip on the left empty.
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

            Dim _state As GraphicsContainer = graphics.BeginContainer()
            graphics.EndContainer(_state)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This returns Nothing when the cell is not in a TextAndImageColumn, which the Image getter
    ''' treats the same as having no column.
    ''' </summary>
    Private ReadOnly Property OwningTextAndImageColumn() As TextAndImageColumn
        Get
            Return TryCast(Me.OwningColumn, TextAndImageColumn)
        End Get
    End Property


End Class
