' Positions a panel over one cell of a ListView so it appears to sit inside a given item and
' column. A caller sets OwnerListItem and CollumnNumber, then calls Bound with the owning list,
' which reads the item's bounds and the column widths.
Imports System.Windows.Forms.ListView
Imports System.Windows.Forms
Imports System
Imports System.ComponentModel
Namespace Repair
Partial Public Class ListViewBoundPanel

    Private _OwnerListItem As ListViewItem
    Private _CollumnNumber As Integer
    ''' <summary>
    ''' Bound hides the panel when the item's top is below this value; with the default 18, an item
    ''' at Top 10 is hidden.
    ''' </summary>
    Private _CollumnHeight As Integer = 18

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property OwnerListItem() As ListViewItem
        Get
            Return _OwnerListItem
        End Get
        Set(ByVal Value As ListViewItem)
            _OwnerListItem = Value
        End Set
    End Property

    Public Property CollumnNumber() As Integer
        Get
            Return _CollumnNumber
        End Get
        Set(ByVal Value As Integer)
            _CollumnNumber = Value
        End Set
    End Property

    Public Sub Bound(ByVal Owner As ListView)
        Dim CollumnsWidth, i As Integer
        Me.Top = _OwnerListItem.Bounds.Top
        Me.Height = _OwnerListItem.Bounds.Height
        If Me.Top < _CollumnHeight Then
            Me.Visible = False
        Else
            Me.Visible = True
        End If
        ' Left is the sum of the earlier column widths, and the loop leaves i equal to
        ' CollumnNumber.
        For i = 0 To _CollumnNumber - 1
            CollumnsWidth = CollumnsWidth + Owner.Columns(i).Width
        Next
        Me.Left = CollumnsWidth
        ' With column widths 50, 60 and 70 and CollumnNumber 2, Left becomes 110 and Width 70;
        ' CollumnNumber must be below the column count.
        Me.Width = Owner.Columns(i).Width
        Me.Update()


    End Sub

    Public Property CollumnHeight() As Integer
        Get
            Return _CollumnHeight
        End Get
        Set(ByVal Value As Integer)
            _CollumnHeight = Value
        End Set
    End Property
  
End Class
End Namespace
