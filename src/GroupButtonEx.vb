Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel.Design

Public Class TableLayoutPanelExLocal
    Inherits TableLayoutPanel

    Public Sub New()
        DoubleBuffered = True
    End Sub
End Class
Public Class ToolStripButtonExColor
    Inherits ToolStripButton
    Private _PaintColor As Color = Color.Black


    Public Sub New()
        Me.AutoToolTip = False
        UpdateImage()
    End Sub

    Public Property PaintColor() As Color
        Get
            Return _PaintColor
        End Get
        Set(ByVal Value As Color)
            _PaintColor = Value
            UpdateImage()
        End Set
    End Property

    Private Sub UpdateImage()
        ' Each colour change draws a new 16x16 swatch and releases the previous one.
        Dim previous As Image = Image
        Image = New Bitmap(16, 16)
        If previous IsNot Nothing Then previous.Dispose()
        Dim g As Graphics = Graphics.FromImage(Image)
        Using br As New SolidBrush(_PaintColor)
            g.FillRectangle(br, 0, 0, 16, 16)
        End Using
        g.Dispose()
    End Sub
End Class
Public Class ToolStripMenuItemExRadioCheck
    Inherits ToolStripMenuItem
    Private Shared _bitmap As Bitmap

    Public Overloads Property [Checked]() As Boolean
        Get
            Return MyBase.Checked
        End Get

        Set(ByVal value As Boolean)
            ' Acting only on a change keeps a repeated set from rescanning the siblings or
            ' swapping the image again.
            If MyBase.Checked <> value Then
                MyBase.Checked = value

                If value Then
                    ' Uncheck all sibling items
                    Dim itm
                    ' Unchecking a sibling re-enters this setter with False, which clears that
                    ' sibling's image; items of other types, and items with the same Name, are
                    ' left alone.
                    For Each itm In MyBase.Owner.Items
                        If TypeOf itm Is ToolStripMenuItemExRadioCheck AndAlso itm.name <> name Then
                            itm.Checked = False
                        End If
                    Next
                    ' Magic
                    If _bitmap Is Nothing Then
                        ' One bitmap is shared by all instances and drawn only once; the two
                        ' overlapping rectangles make a small rounded dot centred at 9,9.
                        _bitmap = New Bitmap(18, 18)
                        With Graphics.FromImage(_bitmap)
                            .FillRectangle(New SolidBrush(Color.Black), 7, 6, 4, 6)
                            .FillRectangle(New SolidBrush(Color.Black), 6, 7, 6, 4)
                        End With
                    End If
                    MyBase.Image = _bitmap
                Else
                    MyBase.Image = Nothing
                End If
            End If

        End Set
    End Property
End Class
