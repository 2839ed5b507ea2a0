' Stand-in for the DevExpress editors (buttons, forms, lookups, wait form) written for this program on Windows Forms.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.Utils
    Public Enum FormatType
        None
    End Enum

    Public Enum HorzAlignment
        [Default]
    End Enum

    Public Class AppearanceObject
        Private ReadOnly owner As Control
        Friend Sub New(owner As Control)
            Me.owner = owner
        End Sub
        Public Property Font As Font
            Get
                Return owner.Font
            End Get
            Set(value As Font)
                owner.Font = value
            End Set
        End Property
        Public ReadOnly Property Options As New AppearanceOptions
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
    End Class
End Namespace

Namespace DevExpress.Utils.Menu
    Public Interface IDXMenuManager
    End Interface
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton
        Public Sub New(Optional kind As ButtonPredefines = ButtonPredefines.Combo)
            Me.Kind = kind
        End Sub
        Public ReadOnly Property Kind As ButtonPredefines
    End Class

    Public Class LookUpColumnInfo
        Public Sub New(fieldName As String, caption As String, Optional width As Integer = 0, Optional formatType As FormatType = FormatType.None,
                       Optional formatString As String = "", Optional visible As Boolean = True, Optional alignment As HorzAlignment = HorzAlignment.Default)
            Me.FieldName = fieldName
            Me.Caption = caption
        End Sub
        Public ReadOnly Property FieldName As String
        Public ReadOnly Property Caption As String
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Public Property Name As String
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Lookup settings: the rows of DataSource (a DataTable), shown by DisplayMember, stored by ValueMember; values match as text.</summary>
    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItem
        Private _dataSource As Object
        Friend Event DataChanged As EventHandler
        Public Property AutoHeight As Boolean = True
        Public ReadOnly Property Buttons As New List(Of EditorButton)
        ''' <summary>
        ''' Columns is never read. The list shows only each row's DisplayMember text, whereas
        ''' DevExpress shows a popup with one column per LookUpColumnInfo. This stub's
        ''' LookUpColumnInfo constructor also drops its width, format, visibility and alignment
        ''' arguments.
        ''' </summary>
        Public ReadOnly Property Columns As New List(Of LookUpColumnInfo)
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property NullText As String = ""
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                RaiseEvent DataChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private ReadOnly Property Table As DataTable
            Get
                Return TryCast(_dataSource, DataTable)
            End Get
        End Property
        Friend ReadOnly Property Count As Integer
            Get
                Return If(Table Is Nothing, 0, Table.Rows.Count)
            End Get
        End Property
        Private Function Cell(i As Integer, member As String) As Object
            If i < 0 OrElse i >= Count OrElse Not Table.Columns.Contains(member) Then Return Nothing
            Return Table.Rows(i)(member)
        End Function
        Friend Function ValueAt(i As Integer) As Object
            Return Cell(i, ValueMember)
        End Function
        Friend Function TextAt(i As Integer) As String
            Return Convert.ToString(Cell(i, DisplayMember))
        End Function
        Friend Function FindRow(value As Object) As Integer
            If value Is Nothing OrElse IsDBNull(value) Then Return -1
            For i = 0 To Count - 1
                If Convert.ToString(ValueAt(i)) = Convert.ToString(value) Then Return i
            Next
            Return -1
        End Function
        Friend Function DisplayText(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return NullText
            Return TextAt(FindRow(value))
        End Function
    End Class

    Public Class RepositoryItemSearchLookUpEdit
        Inherits RepositoryItemLookUpEdit
        Public Property View As DevExpress.XtraGrid.Views.Grid.GridView
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    Public Class XtraForm
        Inherits Form
    End Class

    Public Class SimpleButton
        Inherits Button
        Public Sub New()
            Appearance = New AppearanceObject(Me)
        End Sub
        Public ReadOnly Property Appearance As AppearanceObject
    End Class

    ''' <summary>A drop-down list over Properties.DataSource showing DisplayMember; EditValue is the chosen row's ValueMember.</summary>
    Public Class LookUpEdit
        Inherits ComboBox
        Private _props As RepositoryItemLookUpEdit
        Private _value As Object
        Private filling As Boolean
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Me.New(New RepositoryItemLookUpEdit)
        End Sub
        Friend Sub New(props As RepositoryItemLookUpEdit)
            _props = props
            DropDownStyle = ComboBoxStyle.DropDownList
            AddHandler props.DataChanged, Sub() Refill()
        End Sub

        Public ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return _props
            End Get
        End Property
        Public Property MenuManager As IDXMenuManager

        Public Property ItemIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(value As Integer)
                SelectedIndex = If(value >= 0 AndAlso value < Items.Count, value, -1)
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                filling = True
                SelectedIndex = _props.FindRow(value)
                filling = False
                SetValue(value)
            End Set
        End Property

        Private Sub Refill()
            filling = True
            Items.Clear()
            For i = 0 To _props.Count - 1
                Items.Add(_props.TextAt(i))
            Next
            SelectedIndex = _props.FindRow(_value)
            filling = False
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not filling Then SetValue(_props.ValueAt(SelectedIndex))
        End Sub

        Private Sub SetValue(value As Object)
            If Object.Equals(value, _value) Then Return
            _value = value
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' Nothing here searches. This stub is the same drop-down list as LookUpEdit and never reads
    ''' Properties.View, whereas DevExpress opens a grid popup with a search box.
    ''' </summary>
    Public Class SearchLookUpEdit
        Inherits LookUpEdit
        Public Sub New()
            MyBase.New(New RepositoryItemSearchLookUpEdit)
        End Sub
        Public Shadows ReadOnly Property Properties As RepositoryItemSearchLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemSearchLookUpEdit)
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraSplashScreen
    ''' <summary>Shows one wait form (any Form type) without a modal loop until CloseForm.</summary>
    Public NotInheritable Class SplashScreenManager
        Private Shared current As Form

        ''' <summary>
        ''' The form is created and shown on the calling thread. While that thread is busy it is
        ''' painted only by the Refresh below and does not repaint after that, whereas DevExpress
        ''' runs the wait form on a thread of its own.
        ''' </summary>
        Public Shared Sub ShowForm(formType As Type)
            CloseForm()
            current = DirectCast(Activator.CreateInstance(formType), Form)
            current.Show()
            current.Refresh()
        End Sub

        Public Shared Sub CloseForm()
            If current Is Nothing Then Return
            current.Close()
            current.Dispose()
            current = Nothing
        End Sub
    End Class
End Namespace
