' Sets up a master-file selection form and lays out its list boxes. The two shorter constructors
' forward to the full one, which builds the designer controls, stores the caller's settings and
' column names in the form's state, and then stacks twenty list boxes vertically. The four
' column-name properties let those names be changed after construction.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

#Region "Declarations"	
    ''' <summary>
    ''' Declared with upper bound 20, so each array holds 21 elements, indexes 0 to 20.
    ''' </summary>
    Private arrayEntryFound(20) As Boolean
    Private arrayEntryValue(20) As String

    Private WithEvents _XDSCB As New MyXDSCallBack

    Private booSortByCode As Boolean = False
    Private booSortByDesc As Boolean = False
    Private _currSortMode As SortMode = SortMode.ByCode

#End Region

#Region "Constructors"
    Public Sub New(ByVal CallingForm As String, ByVal MFType As String, ByVal UseOnlyExistingCodes As Boolean, ByVal initialSortMode As SortMode)
        ' Passes Nothing as the data table, so the form starts with no table.
        Me.New(CallingForm, MFType, Nothing, UseOnlyExistingCodes, initialSortMode)
    End Sub

    Public Sub New(ByVal CallingForm As String, ByVal MFType As String, ByVal dataTbl As System.Data.DataTable, ByVal UseOnlyExistingCodes As Boolean, ByVal initialSortMode As SortMode)
        ' Supplies the default column names "Value", "D", "Description_c" and "Description_n".
        Me.New(CallingForm, MFType, dataTbl, UseOnlyExistingCodes, initialSortMode, "Value", "D", "Description_c", "Description_n")
    End Sub

    Public Sub New(ByVal CallingForm As String, ByVal MFType As String, ByVal dataTbl As System.Data.DataTable, ByVal UseOnlyExistingCodes As Boolean, ByVal initialSortMode As SortMode, ByVal codeColName As String, ByVal descColName As String, ByVal descByCodeColName As String, ByVal descbyNameColName As String)
        InitializeComponent()
        booUseOnlyExistingCodes = UseOnlyExistingCodes
        ' The calling form name is stored in lower case, whatever case the caller used.
        strCallingForm = LCase(CallingForm)
        strMFType = MFType
        CurrDataTable = dataTbl
        CurrSortMode = initialSortMode
        CodeColumnName = codeColName
        DescColumnName = descColName
        DescByCodeColumnName = descByCodeColName
        DescByNameColumnName = descbyNameColName
        ' This must come after InitializeComponent, because it looks up the list boxes that
        ' InitializeComponent creates.
        ResizeAndRepositionListBoxes()
    End Sub
#End Region

#Region "New Code Sort Methodology"
    Public Property CodeColumnName() As String
        Get
            Return _CodeColumnName
        End Get
        Set(ByVal value As String)
            _CodeColumnName = value
        End Set
    End Property

    Public Property DescColumnName() As String
        Get
            Return _DescColumnName
        End Get
        Set(ByVal value As String)
            _DescColumnName = value
        End Set
    End Property

    Public Property DescByCodeColumnName() As String
        Get
            Return _DescByCodeColumnName
        End Get
        Set(ByVal value As String)
            _DescByCodeColumnName = value
        End Set
    End Property

    Public Property DescByNameColumnName() As String
        Get
            Return _DescByNameColumnName
        End Get
        Set(ByVal value As String)
            _DescByNameColumnName = value
        End Set
    End Property

#End Region

#Region "Layout"
    Private Sub ResizeAndRepositionListBoxes()
        ' If any step throws, for example when a control name is missing and ctl is Nothing, the
        ' remaining boxes keep their designer positions.
        Try
            Dim intLeft As Integer = qlstbx0.Location.X
            Dim intTop As Integer = qlstbx0.Location.Y
            Dim intSpacing As Integer = 5
            Dim intMinChars As Integer = 45
            ' Every box gets the height that qlstbx0 needs to show 45 characters.
            Dim minSize As Size = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetRequiredMinSizeForControl(qlstbx0, intMinChars, 2)
            For i As Integer = 0 To 19
                Dim ctlName As String = "qlstbx" & i.ToString()
                Dim ctl As Control = Me.Controls(ctlName)
                ctl.Height = minSize.Height
                ' The first box keeps qlstbx0's top. Each later box sits one height plus 5 pixels
                ' lower, so with a height of 20 and a top of 10 the tops are 10, 35 and 60.
                If i > 0 Then
                    intTop = intTop + minSize.Height + intSpacing
                End If
                ' Only the vertical position changes, and each box keeps its own X.
                ctl.Location = New Point(ctl.Location.X, intTop)
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
